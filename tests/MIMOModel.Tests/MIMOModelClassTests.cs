/*
 * Drives a compiled model class through each of its calling forms: single result, a requested
 * number of outputs returned as an array, and outputs written into a ref array. The OFDMA test
 * first loads a sample buffer into the native library, then runs the kernel on struct inputs built
 * by Input and reads error codes with ErrorCode. The mapping test checks used entries against a
 * five-entry map.
 */
using System;
using System.Runtime.InteropServices;
using MathWorks.MATLAB.NET.Arrays;
using MIMOModel;
using Xunit;

public class MIMOModelClassTests
{
    [DllImport("DspSwIfc.dll")]
    private static extern void DspSwIfcSetInpSampleBufferRecord(float[] i, float[] q, int nofRows, int nofCols);

    /// <summary>
    /// Builds the 1x1 input struct; only InpN_FFT varies, so one test can compare an FFT size of
    /// 128 with 100. Both maps are real row vectors, 1x12 and 1x15.
    /// </summary>
    private static MWStructArray Input(int nFFT)
    {
        var input = new MWStructArray(1, 1, new string[] { });
        input["InpN_FFT"] = new MWNumericArray(nFFT, true);
        input["InpNb_Ng"] = new MWNumericArray(8, true);
        input["InpNofSubframesToAnalyze"] = new MWNumericArray(2, true);
        input["InpMapOfZones"] = new MWNumericArray(new double[,] { { 1, 1, 2, 0, 0, 1, 0, 0, 0, 1, 1, 1 } }, false, false);
        input["InpMapOfBursts"] = new MWNumericArray(new double[,] { { 5, 1, 0, 0, 0, 0, 1, 4, 0, 258, 0, 0, 0, 4, 0 } }, false, false);
        return input;
    }

    private static double ErrorCode(MWArray output)
    {
        // Throws a cast exception if the output is not a struct or the field is not numeric.
        return ((MWNumericArray)((MWStructArray)output).GetField("OutOFDMA_ErrorCode")).ToScalarDouble();
    }

    [Fact]
    public void OFDMAMeasKernel_RunsInEachForm()
    {
        float[] samples = new float[300];
        // Cosine of the index gives a fixed, repeatable signal.
        for (int k = 0; k < samples.Length; k++) samples[k] = (float)Math.Cos(k);
        DspSwIfcSetInpSampleBufferRecord(samples, samples, 1, samples.Length);
        using (var model = new MIMOModelClass())
        {
            var output = (MWStructArray)model.OFDMAMeasKernel(Input(128));
            Assert.Equal(0, ErrorCode(output));
            // The first dimension equals the InpNofSubframesToAnalyze value of 2 set in Input.
            Assert.Equal(new[] { 2, 4 }, output.GetField("OutOFDMA_SubFrameResultList").Dimensions);
            // The same call with an FFT size of 100 instead of 128 must report the nonzero code
            // 0xE00F.
            Assert.Equal(0xE00F, ErrorCode(model.OFDMAMeasKernel(1, Input(100))[0]));
            MWArray[] argsOut = null;
            model.OFDMAMeasKernel(1, ref argsOut, new MWArray[] { Input(128) });
            Assert.Equal(0, ErrorCode(argsOut[0]));
            // Assert.Throws demands exactly Exception, not a subclass, both for a call with no
            // input and for one that asks for 2 outputs.
            Assert.Throws<Exception>(() => model.OFDMAMeasKernel());
            Assert.Throws<Exception>(() => model.OFDMAMeasKernel(2, Input(128)));
        }
    }

    [Fact]
    public void GetKernelVersion_GivesTheVersionText()
    {
        var model = new MIMOModelClass();
        Assert.IsType<MWCharArray>(model.GetKernelVersion());
        // The single-result form and the one-output array form must give the same text.
        Assert.Equal(model.GetKernelVersion().ToString(), model.GetKernelVersion(1)[0].ToString());
        MWArray[] argsOut = null;
        model.GetKernelVersion(1, ref argsOut, new MWArray[] { });
        Assert.False(string.IsNullOrEmpty(argsOut[0].ToString()));
    }

    [Fact]
    public void GetUsedDSCAndPSC_GiveTheEntriesInUse()
    {
        var model = new MIMOModelClass();
        // Entry k: 0 unused, else the subchannel (data) or Tx antenna (pilots) from 1.
        var mapping = new MWNumericArray(1, 5, new double[] { 0, 1, 2, 0, 2 }, false);
        var zero = new MWNumericArray(0.0);
        var one = new MWNumericArray(1.0);

        // Nonzero entries of {0,1,2,0,2} sit at 1-based positions 2, 3 and 5.
        Assert.Equal(new double[] { 2, 3, 5 }, ((MWNumericArray)model.GetUsedDSC(mapping)).ToVector(MWArrayComponent.Real));
        MWArray[] dsc = model.GetUsedDSC(2, mapping, zero, one);
        // The expected positions 3 and 5 are the entries holding 2, and the second output repeats
        // those values, {2,2}.
        Assert.Equal(new double[] { 3, 5 }, dsc[0].Cast());
        Assert.Equal(new double[] { 2, 2 }, dsc[1].Cast());
        Assert.Equal(new double[] { 2 }, model.GetUsedDSC(mapping, zero, zero, one).Cast());
        Assert.Equal(new double[] { 2, 3, 5 }, model.GetUsedDSC(mapping, zero).Cast());
        Assert.Equal(new double[] { 2, 3, 5 }, model.GetUsedDSC(1, mapping, zero)[0].Cast());
        Assert.Equal(new double[] { 2 }, model.GetUsedDSC(1, mapping, zero, zero, one)[0].Cast());
        MWArray[] argsOut = null;
        model.GetUsedDSC(2, ref argsOut, new MWArray[] { mapping });
        Assert.Equal(2, argsOut.Length);
        Assert.Throws<Exception>(() => model.GetUsedDSC());
        Assert.Throws<Exception>(() => model.GetUsedDSC(1));

        Assert.Equal(new double[] { 3, 5 }, model.GetUsedPSC(mapping, zero, zero, one, one).Cast());
        Assert.Equal(new double[] { 2, 3, 5 }, model.GetUsedPSC(mapping).Cast());
        Assert.Equal(new double[] { 2, 3, 5 }, model.GetUsedPSC(mapping, zero).Cast());
        Assert.Equal(new double[] { 2, 3, 5 }, model.GetUsedPSC(mapping, zero, zero).Cast());
        Assert.Equal(new double[] { 2, 3, 5 }, model.GetUsedPSC(mapping, zero, zero, one).Cast());
        Assert.Equal(new double[] { 2 }, model.GetUsedPSC(2, mapping, zero, zero, one, zero)[0].Cast());
        // The second output lists the values of the used entries: positions 2, 3 and 5 hold 1, 2
        // and 2.
        Assert.Equal(new double[] { 1, 2, 2 }, model.GetUsedPSC(2, mapping)[1].Cast());
        Assert.Equal(new double[] { 1, 2, 2 }, model.GetUsedPSC(2, mapping, zero)[1].Cast());
        Assert.Equal(new double[] { 1, 2, 2 }, model.GetUsedPSC(2, mapping, zero, zero)[1].Cast());
        Assert.Single(model.GetUsedPSC(1, mapping, zero, zero, one));
        model.GetUsedPSC(2, ref argsOut, new MWArray[] { mapping });
        Assert.Equal(new double[] { 1, 2, 2 }, argsOut[1].Cast());
        Assert.Throws<Exception>(() => model.GetUsedPSC());
        Assert.Throws<Exception>(() => model.GetUsedPSC(1));
    }
}

internal static class MWArrayExtensions
{
    /// <summary>
    /// Returns the real part as a flat double array and throws if the array is not numeric.
    /// </summary>
    internal static double[] Cast(this MWArray array)
    {
        return (double[])((MWNumericArray)array).ToVector(MWArrayComponent.Real);
    }
}
