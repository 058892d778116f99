/*
 * Stand-in for DspSwIfc.dll, the native sample interface of the measurement kernel (see README.md).
 * It keeps a copy of the sample record handed in by DspSwIfcSetInpSampleBufferRecord, from which the
 * kernel stand-in reads its samples, and hands out the addresses of its two output symbol buffers.
 * Built as libDspSwIfc.so, the name under which Mono loads "DspSwIfc.dll".
 */
#include <stdlib.h>
#include <string.h>

#define MAX_SYMBOL_VALUES (2 * 2048)

static float *sampleI = NULL;
static float *sampleQ = NULL;
static int sampleRows = 0;
static int sampleCols = 0;
static float symbolsRLK[MAX_SYMBOL_VALUES];
static float symbolsBLK[MAX_SYMBOL_VALUES];

/* Rows are antennas; each row holds NofCols samples, row after row. */
void DspSwIfcSetInpSampleBufferRecord(const float *i, const float *q, int nofRows, int nofCols)
{
    size_t count = (nofRows > 0 && nofCols > 0) ? (size_t)nofRows * (size_t)nofCols : 0;

    free(sampleI);
    free(sampleQ);
    sampleI = malloc(count * sizeof(float) + 1);
    sampleQ = malloc(count * sizeof(float) + 1);
    if (count > 0) {
        memcpy(sampleI, i, count * sizeof(float));
        memcpy(sampleQ, q, count * sizeof(float));
    }
    sampleRows = nofRows > 0 ? nofRows : 0;
    sampleCols = count > 0 ? nofCols : 0;
}

/* Read by the kernel stand-in, as the real kernel reads its samples through this library. */
void DspSwIfcGetInpSampleBufferRecord(const float **i, const float **q, int *nofRows, int *nofCols)
{
    *i = sampleI;
    *q = sampleQ;
    *nofRows = sampleRows;
    *nofCols = sampleCols;
}

void DspSwIfcGetOutOFDMA_SymbolsRLK(void **pointAdr)
{
    *pointAdr = symbolsRLK;
}

void DspSwIfcGetOutOFDMA_SymbolsBLK(void **pointAdr)
{
    *pointAdr = symbolsBLK;
}
