// Stand-in for the MATLAB Compiler Runtime (MathWorks.MATLAB.NET.Utility.MWMCR), a host program that is
// not rebuilt here (see README.md). It lays out the component folder as the runtime does when it extracts
// a component, and EvaluateFunction runs the stand-in's own plain versions of the component's functions
// (Kernel.cs). The component's public and session data are passed along and never decoded.
using System;
using System.IO;
using System.Linq;
using MathWorks.MATLAB.NET.Arrays;

namespace MathWorks.MATLAB.NET.Utility
{
    public class MWMCR
    {
        private static bool initialized;

        public static bool InitializeApplication(string[] options)
        {
            initialized = true;
            return true;
        }

        public static void TerminateApplication()
        {
            initialized = false;
        }

        /// <summary>
        /// Creates &lt;ctfPath&gt;/&lt;componentName&gt;_mcr/ with a folder for each of the component's own
        /// matlabpath entries; the entries of MATLAB's toolboxes are not the component's.
        /// </summary>
        public MWMCR(string componentName, string componentRoot, byte[] publicData, byte[] sessionData,
                     string[] matlabPath, string[] classPath, string[] libPath, string[] applicationOptions,
                     string[] runtimeOptions, string preferenceDirectory, string[] warningStates,
                     string ctfPath, bool isLibrary)
        {
            string componentFolder = Path.Combine(ctfPath, componentName + "_mcr");
            foreach (string entry in matlabPath.Where(p => !p.StartsWith("$") && !p.StartsWith("toolbox/")))
                Directory.CreateDirectory(Path.Combine(componentFolder, entry));
        }

        public MWArray EvaluateFunction(string functionName, params MWArray[] argsIn)
        {
            return EvaluateFunction(1, functionName, argsIn)[0];
        }

        public MWArray[] EvaluateFunction(int numArgsOut, string functionName, params MWArray[] argsIn)
        {
            if (!initialized) throw new InvalidOperationException("The MATLAB Compiler Runtime is not initialized.");
            MWArray[] results = Kernel.Evaluate(functionName, argsIn);
            if (numArgsOut > results.Length)
                throw Kernel.MatlabError(functionName, "Too many output arguments.", "");
            return results.Take(numArgsOut).ToArray();
        }

        public void EvaluateFunction(string functionName, int numArgsOut, ref MWArray[] argsOut, MWArray[] argsIn)
        {
            argsOut = EvaluateFunction(numArgsOut, functionName, argsIn);
        }
    }
}
