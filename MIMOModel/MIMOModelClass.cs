namespace MIMOModel
{
  using System;
  using System.Reflection;
  using MathWorks.MATLAB.NET.Arrays;
  using MathWorks.MATLAB.NET.Utility;
  
  /// <summary>
  /// The MIMOModelClass class provides a CLS compliant, MWArray interface to the MATLAB
  /// functions contained in the files:
  /// <newpara></newpara>
  /// KERNEL\READMAP\OFDMAMEASKERNEL.M
  /// <newpara></newpara>
  /// KERNEL\SUBFUNCTIONS\READMAP\GETKERNELVERSION.M
  /// <newpara></newpara>
  /// KERNEL\SUBFUNCTIONS\READMAP\GETUSEDDSC.M
  /// <newpara></newpara>
  /// KERNEL\SUBFUNCTIONS\READMAP\GETUSEDPSC.M
  /// </summary>
  /// <remarks>
  /// @Version 1.1.3069.14790
  /// </remarks>
  public class MIMOModelClass : IDisposable
  {
    #region Constructors

    /// <summary internal= "true">
    /// The static constructor instantiates and initializes the MATLAB Compiler Runtime
    /// instance.
    /// </summary>
    static MIMOModelClass()
    {
      // The static constructor runs once per application domain, before the first instance is
      // created or any static member is touched. If anything in it throws, the type stays unusable
      // in that domain and each later use fails with TypeInitializationException.
      Assembly assembly= Assembly.GetExecutingAssembly();
      
      // Location is the full path of the loaded assembly file, including its file name. Only the
      // directory part is wanted, so the file name is cut off below.
      string ctfFilePath= assembly.Location;
      
      // The platform's directory separator (a backslash on Windows) ends the directory part.
      int lastDelimiter= ctfFilePath.LastIndexOf(System.IO.Path.DirectorySeparatorChar);
      
      // Removes everything from the last separator onward, so "C:\app\bin\MIMOModel.dll" becomes
      // "C:\app\bin". The directory holding this assembly is what reaches the MWMCR constructor,
      // not the file path.
      ctfFilePath= ctfFilePath.Remove(lastDelimiter, (ctfFilePath.Length - lastDelimiter));
      
      // An empty array means no application-level options go to the runtime when it is
      // initialized.
      string[] options= new string[]{};
      
      // mcr is assigned only when InitializeApplication returns true. Every wrapper method below
      // dereferences mcr, so they all depend on this branch having run.
      if (MWMCR.InitializeApplication(options))
      {
        // The arguments are positional and must stay in the order the MWMCR constructor expects.
        // The MCRComponentState fields are read only at this point, so changing them after the
        // type is initialized has no effect on this runtime instance.
        mcr = new MWMCR(MCRComponentState.MCC_MIMOModel_name_data,
                          MCRComponentState.MCC_MIMOModel_root_data,
                          MCRComponentState.MCC_MIMOModel_public_data,
                          MCRComponentState.MCC_MIMOModel_session_data,
                          MCRComponentState.MCC_MIMOModel_matlabpath_data,
                          MCRComponentState.MCC_MIMOModel_classpath_data,
                          MCRComponentState.MCC_MIMOModel_libpath_data,
                          MCRComponentState.MCC_MIMOModel_mcr_application_options,
                          MCRComponentState.MCC_MIMOModel_mcr_runtime_options,
                          MCRComponentState.MCC_MIMOModel_mcr_pref_dir,
                          MCRComponentState.MCC_MIMOModel_set_warning_state,
                          ctfFilePath, true);
      }
    }
    
    #endregion
    
    
    #region Finalize
    
    /// <summary internal= "true">
    /// Frees the native resources associated with this object
    /// </summary>
    ~MIMOModelClass()
    {
      // Passing false tells Dispose(bool) it is running on the finalizer thread. In that case
      // other managed objects may already be finalized and must not be touched.
      Dispose(false);
    }

    #endregion

    #region Dispose

    /// <summary>
    /// Free the native resources associated with this object
    /// </summary>
    public void Dispose()
    {
      // Passing true marks an explicit call from user code. Any cleanup added to Dispose(bool) for
      // this case may still use other managed objects.
      Dispose(true);
      // Stops the finalizer from running later for an object that has already been disposed, which
      // spares the garbage collector a second pass.
      GC.SuppressFinalize(this);
    }

    /// <summary internal= "true">
    /// Internal dispose function
    /// </summary>
    protected virtual void Dispose(bool disposing)
    {
      // The flag makes repeated Dispose calls no-ops. An override in a derived class should check
      // it too and call this base method so the state stays consistent.
      if (!disposed)
      {
        // Only this instance's flag changes here. The shared static runtime is left as it is, so
        // other instances keep working after one is disposed.
        disposed= true;
      }
    }
    #endregion

    #region Member Variables
    /// <summary>
    /// Shared by every instance and assigned only in the static constructor. Creating or disposing
    /// instances never replaces or releases it.
    /// </summary>
    private static MWMCR mcr= null;
    
    
    /// <summary internal= "true">
    /// Indicates whether this instance has been disposed.
    /// </summary>
    private bool disposed= false;
    #endregion

    #region User-callable functions

    /// <summary>
    /// Provides an interface for the OFDMAMeasKernel function in which the input and output
    /// arguments are specified as an array of MWArrays.  
    /// <newpara></newpara>
    /// M-Documentation:
    /// <newpara></newpara>
    /// 
    /// <CodeFragment>
    /// <VARIABLE>out</VARIABLE> = OFDMAMEASKERNEL(fBS,fFA,fHO,iNofRSC,iIdleOrMSHO) 
    /// <newpara></newpara>
    /// <VARIABLE>IN</VARIABLE>: fBS [fHO iNofRSC iIdleOrMSHO] 
    /// <newpara></newpara>
    /// OUT: fFA (fFA are all 0's when the flag iIdleOrMSHO=1) 
    /// </CodeFragment>
    /// </summary>
    /// <returns>An array of length "nargout" containing the
    /// output arguments.</returns>
    ///
    public MWArray OFDMAMeasKernel()
    {
      // Calls the function with no inputs. The function name string must match the compiled MATLAB
      // function exactly, because MATLAB function names are case-sensitive.
      return mcr.EvaluateFunction("OFDMAMeasKernel", new MWArray[]{});
    }


    /// <summary>
    /// Provides the standard interface for calling the OFDMAMeasKernel MATLAB function with
    /// MWArray input arguments.  
    /// <newpara></newpara>
    /// M-Documentation:
    /// <newpara></newpara>
    /// 
    /// <CodeFragment>
    /// <VARIABLE>out</VARIABLE> = OFDMAMEASKERNEL(fBS,fFA,fHO,iNofRSC,iIdleOrMSHO) 
    /// <newpara></newpara>
    /// <VARIABLE>IN</VARIABLE>: fBS [fHO iNofRSC iIdleOrMSHO] 
    /// <newpara></newpara>
    /// OUT: fFA (fFA are all 0's when the flag iIdleOrMSHO=1) 
    /// </CodeFragment>
    /// 
    /// Arguments to the OFDMAMeasKernel MATLAB function are MWArray
    /// arrays.
    /// 
    /// The last four arguments to OFDMAMeasKernel MATLAB function are optional and can be 
    /// passed as MWArrays, or as arguments of any type that
    /// can be converted to MWArray objects. 
    /// </summary>
    /// <returns>An array of length "nargout" of MWArrays containing the
    /// results returned by OFDMAMeasKernel MATLAB function.</returns>
    ///
    public MWArray OFDMAMeasKernel(params MWArray[] varargin)
    {
      // A call with no arguments binds to the parameterless overload, not to this params form. A
      // single int argument binds to the OFDMAMeasKernel(int) overload, which returns an array
      // instead.
      return mcr.EvaluateFunction("OFDMAMeasKernel", varargin);
    }


    /// <summary>
    /// Provides an interface for the OFDMAMeasKernel function in which the input and output
    /// arguments are specified as an array of MWArrays.  This method will allocate and return
    /// by reference the output argument of the OFDMAMeasKernel MATLAB function.
    /// </summary>
    /// <returns>An array of length "numArgsOut" containing the
    /// output arguments.</returns>
    /// <remarks>
    /// Use this method when calling a deployed M-function with multiple
    /// return arguments.  By calling this method and specifying the size (numArgsOut) of the
    /// output, your code can directly check the validity of the number of returned
    /// arguments. 
    /// 
    /// Arguments to the OFDMAMeasKernel MATLAB function are of type MWArray.
    /// This allows you to pass to MATLAB as arguments instances of any class that can be
    /// converted to MWArrays.   See the main help section for the
    /// class for more information.
    /// </remarks>
    public MWArray[] OFDMAMeasKernel(int numArgsOut)
    {
      // Returns an array of numArgsOut results. This is the overload to use when the caller needs
      // more than the first output of the function.
      return mcr.EvaluateFunction(numArgsOut, "OFDMAMeasKernel", new MWArray[]{});
    }


    /// <summary>
    /// Provides an interface for the OFDMAMeasKernel function in which the input and output
    /// arguments are specified as an array of MWArrays.  This method will allocate and return
    /// by reference the output argument of the OFDMAMeasKernel MATLAB function.
    /// </summary>
    /// <returns>An array of length "numArgsOut" containing the
    /// output arguments.</returns>
    /// <remarks>
    /// Use this method when calling a deployed M-function with multiple
    /// return arguments.  By calling this method and specifying the size (numArgsOut) of the
    /// output, your code can directly check the validity of the number of returned
    /// arguments. 
    /// 
    /// The last four arguments to OFDMAMeasKernel MATLAB function are optional and can be 
    /// passed as MWArrays, or as arguments of any type that
    /// can be converted to MWArray objects.
    /// 
    /// Arguments to the OFDMAMeasKernel MATLAB function are of type MWArray.
    /// This allows you to pass to MATLAB as arguments instances of any class that can be
    /// converted to MWArrays.   See the main help section for the
    /// class for more information.
    /// </remarks>
    public MWArray[] OFDMAMeasKernel(int numArgsOut, params MWArray[] varargin)
    {
      // The leading int is always read as the output count, never as the first MATLAB input.
      // Inputs follow in positional order, so an optional input can only be left out if every
      // input after it is left out too.
      return mcr.EvaluateFunction(numArgsOut, "OFDMAMeasKernel", varargin);
    }


    /// <summary>
    /// Provides an interface for the OFDMAMeasKernel function in which the input and output
    /// arguments are specified as an array of MWArrays.  In this interface, the return
    /// arguments are specified by the caller.
    /// </summary>
    /// <returns>An array of length "ArgsOut" containing the
    /// output arguments.</returns>  
    /// <remarks>
    /// Use this method to avoid memory copy overhead and to directly assign array
    /// pointers from within your code.
    /// 
    /// Arguments to the OFDMAMeasKernel MATLAB function are of type MWArray.
    /// This allows you to pass to MATLAB as arguments instances of any class that can be
    /// converted to MWArrays.   See the main help section for the
    /// class for more information.
    /// 
    /// For example:
    /// <newpara></newpara>
    /// 
    /// <CodeFragment>
    /// 
    ///   // C# Code
    ///   public static void Main()
    ///   {
    ///         Class1 TestClass = new Class1();
    ///         double a = 0, b = 1;
    ///         MWArray mwOut = null;            // This variable will be allocated to the
    ///                                          // correct pointer by the compiler runtime.
    ///         TestClass.OFDMAMeasKernel(1, ref mwOut , a, b);
    ///   }
    /// </CodeFragment>
    /// </remarks>
    public void OFDMAMeasKernel(int numArgsOut, ref MWArray[] argsOut, MWArray[] argsIn)
    {
      // The function name comes before numArgsOut here, which is the reverse of the overloads that
      // return an array. The caller supplies argsOut, and its contents are replaced by the results
      // through the ref parameter.
      mcr.EvaluateFunction("OFDMAMeasKernel", numArgsOut, ref argsOut, argsIn);
    }
    /// <summary>
    /// Provides an interface for the GetKernelVersion function in which the input and output
    /// arguments are specified as an array of MWArrays.  
    /// <newpara></newpara>
    /// M-Documentation:
    /// <newpara></newpara>
    /// 
    /// <CodeFragment>
    /// % GetKernelVersion function
    /// % Subfunction to read kernel version
    /// </CodeFragment>
    /// </summary>
    /// <returns>An array of length "nargout" containing the
    /// output arguments.</returns>
    ///
    public MWArray GetKernelVersion()
    {
      // Calls the kernel-version function with no inputs and returns only its first output.
      return mcr.EvaluateFunction("GetKernelVersion", new MWArray[]{});
    }


    /// <summary>
    /// Provides an interface for the GetKernelVersion function in which the input and output
    /// arguments are specified as an array of MWArrays.  This method will allocate and return
    /// by reference the output argument of the GetKernelVersion MATLAB function.
    /// </summary>
    /// <returns>An array of length "numArgsOut" containing the
    /// output arguments.</returns>
    /// <remarks>
    /// Use this method when calling a deployed M-function with multiple
    /// return arguments.  By calling this method and specifying the size (numArgsOut) of the
    /// output, your code can directly check the validity of the number of returned
    /// arguments. 
    /// 
    /// Arguments to the GetKernelVersion MATLAB function are of type MWArray.
    /// This allows you to pass to MATLAB as arguments instances of any class that can be
    /// converted to MWArrays.   See the main help section for the
    /// class for more information.
    /// </remarks>
    public MWArray[] GetKernelVersion(int numArgsOut)
    {
      // Returns numArgsOut outputs. The wrapper passes no inputs, so the count is the only thing
      // the caller controls.
      return mcr.EvaluateFunction(numArgsOut, "GetKernelVersion", new MWArray[]{});
    }


    /// <summary>
    /// Provides an interface for the GetKernelVersion function in which the input and output
    /// arguments are specified as an array of MWArrays.  In this interface, the return
    /// arguments are specified by the caller.
    /// </summary>
    /// <returns>An array of length "ArgsOut" containing the
    /// output arguments.</returns>  
    /// <remarks>
    /// Use this method to avoid memory copy overhead and to directly assign array
    /// pointers from within your code.
    /// 
    /// Arguments to the GetKernelVersion MATLAB function are of type MWArray.
    /// This allows you to pass to MATLAB as arguments instances of any class that can be
    /// converted to MWArrays.   See the main help section for the
    /// class for more information.
    /// 
    /// For example:
    /// <newpara></newpara>
    /// 
    /// <CodeFragment>
    /// 
    ///   // C# Code
    ///   public static void Main()
    ///   {
    ///         Class1 TestClass = new Class1();
    ///         double a = 0, b = 1;
    ///         MWArray mwOut = null;            // This variable will be allocated to the
    ///                                          // correct pointer by the compiler runtime.
    ///         TestClass.GetKernelVersion(1, ref mwOut , a, b);
    ///   }
    /// </CodeFragment>
    /// </remarks>
    public void GetKernelVersion(int numArgsOut, ref MWArray[] argsOut, MWArray[] argsIn)
    {
      // argsIn goes to the function as given. This is the only GetKernelVersion overload that can
      // pass inputs.
      mcr.EvaluateFunction("GetKernelVersion", numArgsOut, ref argsOut, argsIn);
    }
    /// <summary>
    /// Provides an interface for the GetUsedDSC function in which the input and output
    /// arguments are specified as an array of MWArrays.  
    /// <newpara></newpara>
    /// M-Documentation:
    /// <newpara></newpara>
    /// This function returns the index of used data sub-carrier (DSC)  
    /// and corresponding value from vCarrierMapping. 
    /// 
    /// Input: 
    /// 
    /// (required) vCarrierMapping: from Permutation_*Class. 
    /// 
    /// (optional, default = 0)  iSym: OFDM symbol index starting from 0. 
    /// 
    /// (optional, default = 0) iSubch: Sub-channel index. 
    /// 
    /// (optional, default = 0) iNofSym:  number of OFDM symbol
    /// 
    /// Output: a vector of indices starting from 1. 
    /// @Version 1.0
    /// @Since Dec. 9, 2008 
    /// 
    /// <CodeFragment>
    /// [axDSCIndex, axDSCValue] = GETUSEDDSC(vCarrierMapping, iSym, iSubch, iNofSym)
    /// </CodeFragment>
    /// </summary>
    /// <returns>An array of length "nargout" containing the
    /// output arguments.</returns>
    ///
    public MWArray GetUsedDSC()
    {
      // Calls GetUsedDSC with no inputs, even though the documented signature requires
      // vCarrierMapping. Whether that call succeeds is decided inside the compiled function.
      return mcr.EvaluateFunction("GetUsedDSC", new MWArray[]{});
    }


    /// <summary>
    /// Provides the standard interface for calling the GetUsedDSC MATLAB function with
    /// MWArray input arguments.  
    /// <newpara></newpara>
    /// M-Documentation:
    /// <newpara></newpara>
    /// This function returns the index of used data sub-carrier (DSC)  
    /// and corresponding value from vCarrierMapping. 
    /// 
    /// Input: 
    /// 
    /// (required) vCarrierMapping: from Permutation_*Class. 
    /// 
    /// (optional, default = 0)  iSym: OFDM symbol index starting from 0. 
    /// 
    /// (optional, default = 0) iSubch: Sub-channel index. 
    /// 
    /// (optional, default = 0) iNofSym:  number of OFDM symbol
    /// 
    /// Output: a vector of indices starting from 1. 
    /// @Version 1.0
    /// @Since Dec. 9, 2008 
    /// 
    /// <CodeFragment>
    /// [axDSCIndex, axDSCValue] = GETUSEDDSC(vCarrierMapping, iSym, iSubch, iNofSym)
    /// </CodeFragment>
    /// 
    /// Arguments to the GetUsedDSC MATLAB function are MWArray
    /// arrays.
    /// 
    /// The last three arguments to GetUsedDSC MATLAB function are optional and can be 
    /// passed as MWArrays, or as arguments of any type that
    /// can be converted to MWArray objects. 
    /// </summary>
    /// <returns>An array of length "nargout" of MWArrays containing the
    /// results returned by GetUsedDSC MATLAB function.</returns>
    ///
    public MWArray GetUsedDSC(MWArray vCarrierMapping)
    {
      // The omitted iSym, iSubch and iNofSym take their documented defaults of 0. The returned
      // indices are one-based, so index k maps to element k-1 of a zero-based .NET array; for
      // example, index 1 is element 0.
      return mcr.EvaluateFunction("GetUsedDSC", vCarrierMapping);
    }


    /// <summary>
    /// Provides the standard interface for calling the GetUsedDSC MATLAB function with
    /// MWArray input arguments.  
    /// <newpara></newpara>
    /// M-Documentation:
    /// <newpara></newpara>
    /// This function returns the index of used data sub-carrier (DSC)  
    /// and corresponding value from vCarrierMapping. 
    /// 
    /// Input: 
    /// 
    /// (required) vCarrierMapping: from Permutation_*Class. 
    /// 
    /// (optional, default = 0)  iSym: OFDM symbol index starting from 0. 
    /// 
    /// (optional, default = 0) iSubch: Sub-channel index. 
    /// 
    /// (optional, default = 0) iNofSym:  number of OFDM symbol
    /// 
    /// Output: a vector of indices starting from 1. 
    /// @Version 1.0
    /// @Since Dec. 9, 2008 
    /// 
    /// <CodeFragment>
    /// [axDSCIndex, axDSCValue] = GETUSEDDSC(vCarrierMapping, iSym, iSubch, iNofSym)
    /// </CodeFragment>
    /// 
    /// Arguments to the GetUsedDSC MATLAB function are MWArray
    /// arrays.
    /// 
    /// The last two arguments to GetUsedDSC MATLAB function are optional and can be 
    /// passed as MWArrays, or as arguments of any type that
    /// can be converted to MWArray objects. 
    /// </summary>
    /// <returns>An array of length "nargout" of MWArrays containing the
    /// results returned by GetUsedDSC MATLAB function.</returns>
    ///
    public MWArray GetUsedDSC(MWArray vCarrierMapping, MWArray iSym)
    {
      // iSym counts from 0, while the returned indices count from 1. Pass symbol 0 for the first
      // OFDM symbol, but read the first returned position as index 1.
      return mcr.EvaluateFunction("GetUsedDSC", vCarrierMapping, iSym);
    }


    /// <summary>
    /// Provides the standard interface for calling the GetUsedDSC MATLAB function with
    /// MWArray input arguments.  
    /// <newpara></newpara>
    /// M-Documentation:
    /// <newpara></newpara>
    /// This function returns the index of used data sub-carrier (DSC)  
    /// and corresponding value from vCarrierMapping. 
    /// 
    /// Input: 
    /// 
    /// (required) vCarrierMapping: from Permutation_*Class. 
    /// 
    /// (optional, default = 0)  iSym: OFDM symbol index starting from 0. 
    /// 
    /// (optional, default = 0) iSubch: Sub-channel index. 
    /// 
    /// (optional, default = 0) iNofSym:  number of OFDM symbol
    /// 
    /// Output: a vector of indices starting from 1. 
    /// @Version 1.0
    /// @Since Dec. 9, 2008 
    /// 
    /// <CodeFragment>
    /// [axDSCIndex, axDSCValue] = GETUSEDDSC(vCarrierMapping, iSym, iSubch, iNofSym)
    /// </CodeFragment>
    /// 
    /// Arguments to the GetUsedDSC MATLAB function are MWArray
    /// arrays.
    /// 
    /// The last argument to GetUsedDSC MATLAB function is optional and can be 
    /// passed as MWArrays, or as arguments of any type that
    /// can be converted to MWArray objects. 
    /// </summary>
    /// <returns>An array of length "nargout" of MWArrays containing the
    /// results returned by GetUsedDSC MATLAB function.</returns>
    ///
    public MWArray GetUsedDSC(MWArray vCarrierMapping, MWArray iSym, MWArray iSubch)
    {
      // Inputs are positional. To set iNofSym while keeping the default iSym, iSym has to be
      // passed explicitly, here as 0.
      return mcr.EvaluateFunction("GetUsedDSC", vCarrierMapping, iSym, iSubch);
    }


    /// <summary>
    /// Provides the standard interface for calling the GetUsedDSC MATLAB function with
    /// MWArray input arguments.  
    /// <newpara></newpara>
    /// M-Documentation:
    /// <newpara></newpara>
    /// This function returns the index of used data sub-carrier (DSC)  
    /// and corresponding value from vCarrierMapping. 
    /// 
    /// Input: 
    /// 
    /// (required) vCarrierMapping: from Permutation_*Class. 
    /// 
    /// (optional, default = 0)  iSym: OFDM symbol index starting from 0. 
    /// 
    /// (optional, default = 0) iSubch: Sub-channel index. 
    /// 
    /// (optional, default = 0) iNofSym:  number of OFDM symbol
    /// 
    /// Output: a vector of indices starting from 1. 
    /// @Version 1.0
    /// @Since Dec. 9, 2008 
    /// 
    /// <CodeFragment>
    /// [axDSCIndex, axDSCValue] = GETUSEDDSC(vCarrierMapping, iSym, iSubch, iNofSym)
    /// </CodeFragment>
    /// 
    /// Arguments to the GetUsedDSC MATLAB function are MWArray
    /// arrays.
    /// 
    /// All arguments to GetUsedDSC MATLAB function are optional except for the
    /// first which must be provided. They can be 
    /// passed as MWArrays, or as arguments of any type that
    /// can be converted to MWArray objects. 
    /// </summary>
    /// <returns>An array of length "nargout" of MWArrays containing the
    /// results returned by GetUsedDSC MATLAB function.</returns>
    ///
    public MWArray GetUsedDSC(MWArray vCarrierMapping, MWArray iSym, MWArray iSubch, MWArray iNofSym)
    {
      // Passes all four documented inputs. The returned vector holds one-based positions into
      // vCarrierMapping.
      return mcr.EvaluateFunction("GetUsedDSC", vCarrierMapping, iSym, iSubch, iNofSym);
    }


    /// <summary>
    /// Provides an interface for the GetUsedDSC function in which the input and output
    /// arguments are specified as an array of MWArrays.  This method will allocate and return
    /// by reference the output argument of the GetUsedDSC MATLAB function.
    /// </summary>
    /// <returns>An array of length "numArgsOut" containing the
    /// output arguments.</returns>
    /// <remarks>
    /// Use this method when calling a deployed M-function with multiple
    /// return arguments.  By calling this method and specifying the size (numArgsOut) of the
    /// output, your code can directly check the validity of the number of returned
    /// arguments. 
    /// 
    /// Arguments to the GetUsedDSC MATLAB function are of type MWArray.
    /// This allows you to pass to MATLAB as arguments instances of any class that can be
    /// converted to MWArrays.   See the main help section for the
    /// class for more information.
    /// </remarks>
    public MWArray[] GetUsedDSC(int numArgsOut)
    {
      // Returns numArgsOut outputs with no inputs. With numArgsOut 2 the array would hold
      // axDSCIndex at [0] and axDSCValue at [1], following the documented signature order.
      return mcr.EvaluateFunction(numArgsOut, "GetUsedDSC", new MWArray[]{});
    }


    /// <summary>
    /// Provides an interface for the GetUsedDSC function in which the input and output
    /// arguments are specified as an array of MWArrays.  This method will allocate and return
    /// by reference the output argument of the GetUsedDSC MATLAB function.
    /// </summary>
    /// <returns>An array of length "numArgsOut" containing the
    /// output arguments.</returns>
    /// <remarks>
    /// Use this method when calling a deployed M-function with multiple
    /// return arguments.  By calling this method and specifying the size (numArgsOut) of the
    /// output, your code can directly check the validity of the number of returned
    /// arguments. 
    /// 
    /// The last three arguments to GetUsedDSC MATLAB function are optional and can be 
    /// passed as MWArrays, or as arguments of any type that
    /// can be converted to MWArray objects.
    /// 
    /// Arguments to the GetUsedDSC MATLAB function are of type MWArray.
    /// This allows you to pass to MATLAB as arguments instances of any class that can be
    /// converted to MWArrays.   See the main help section for the
    /// class for more information.
    /// </remarks>
    public MWArray[] GetUsedDSC(int numArgsOut, MWArray vCarrierMapping)
    {
      // An int first argument always selects this overload as numArgsOut. An exact int match wins
      // over any conversion of that int to MWArray, so a carrier mapping must be passed as an
      // MWArray to land in vCarrierMapping.
      return mcr.EvaluateFunction(numArgsOut, "GetUsedDSC", vCarrierMapping);
    }


    /// <summary>
    /// Provides an interface for the GetUsedDSC function in which the input and output
    /// arguments are specified as an array of MWArrays.  This method will allocate and return
    /// by reference the output argument of the GetUsedDSC MATLAB function.
    /// </summary>
    /// <returns>An array of length "numArgsOut" containing the
    /// output arguments.</returns>
    /// <remarks>
    /// Use this method when calling a deployed M-function with multiple
    /// return arguments.  By calling this method and specifying the size (numArgsOut) of the
    /// output, your code can directly check the validity of the number of returned
    /// arguments. 
    /// 
    /// The last two arguments to GetUsedDSC MATLAB function are optional and can be 
    /// passed as MWArrays, or as arguments of any type that
    /// can be converted to MWArray objects.
    /// 
    /// Arguments to the GetUsedDSC MATLAB function are of type MWArray.
    /// This allows you to pass to MATLAB as arguments instances of any class that can be
    /// converted to MWArrays.   See the main help section for the
    /// class for more information.
    /// </remarks>
    public MWArray[] GetUsedDSC(int numArgsOut, MWArray vCarrierMapping, MWArray iSym)
    {
      // Results come back in the documented order: element [0] is the index vector and element [1]
      // is the value vector.
      return mcr.EvaluateFunction(numArgsOut, "GetUsedDSC", vCarrierMapping, iSym);
    }


    /// <summary>
    /// Provides an interface for the GetUsedDSC function in which the input and output
    /// arguments are specified as an array of MWArrays.  This method will allocate and return
    /// by reference the output argument of the GetUsedDSC MATLAB function.
    /// </summary>
    /// <returns>An array of length "numArgsOut" containing the
    /// output arguments.</returns>
    /// <remarks>
    /// Use this method when calling a deployed M-function with multiple
    /// return arguments.  By calling this method and specifying the size (numArgsOut) of the
    /// output, your code can directly check the validity of the number of returned
    /// arguments. 
    /// 
    /// The last argument to GetUsedDSC MATLAB function is optional and can be 
    /// passed as MWArrays, or as arguments of any type that
    /// can be converted to MWArray objects.
    /// 
    /// Arguments to the GetUsedDSC MATLAB function are of type MWArray.
    /// This allows you to pass to MATLAB as arguments instances of any class that can be
    /// converted to MWArrays.   See the main help section for the
    /// class for more information.
    /// </remarks>
    public MWArray[] GetUsedDSC(int numArgsOut, MWArray vCarrierMapping, MWArray iSym, MWArray iSubch)
    {
      // iNofSym is left to its documented default of 0 because it is omitted here.
      return mcr.EvaluateFunction(numArgsOut, "GetUsedDSC", vCarrierMapping, iSym, iSubch);
    }


    /// <summary>
    /// Provides an interface for the GetUsedDSC function in which the input and output
    /// arguments are specified as an array of MWArrays.  This method will allocate and return
    /// by reference the output argument of the GetUsedDSC MATLAB function.
    /// </summary>
    /// <returns>An array of length "numArgsOut" containing the
    /// output arguments.</returns>
    /// <remarks>
    /// Use this method when calling a deployed M-function with multiple
    /// return arguments.  By calling this method and specifying the size (numArgsOut) of the
    /// output, your code can directly check the validity of the number of returned
    /// arguments. 
    /// 
    /// All arguments to GetUsedDSC MATLAB function are optional except for the
    /// first which must be provided. They can be 
    /// passed as MWArrays, or as arguments of any type that
    /// can be converted to MWArray objects.
    /// 
    /// Arguments to the GetUsedDSC MATLAB function are of type MWArray.
    /// This allows you to pass to MATLAB as arguments instances of any class that can be
    /// converted to MWArrays.   See the main help section for the
    /// class for more information.
    /// </remarks>
    public MWArray[] GetUsedDSC(int numArgsOut, MWArray vCarrierMapping, MWArray iSym, MWArray iSubch, MWArray iNofSym)
    {
      // Passes every documented input and returns numArgsOut outputs. A count of 2 gives both the
      // index and the value vectors.
      return mcr.EvaluateFunction(numArgsOut, "GetUsedDSC", vCarrierMapping, iSym, iSubch, iNofSym);
    }


    /// <summary>
    /// Provides an interface for the GetUsedDSC function in which the input and output
    /// arguments are specified as an array of MWArrays.  In this interface, the return
    /// arguments are specified by the caller.
    /// </summary>
    /// <returns>An array of length "ArgsOut" containing the
    /// output arguments.</returns>  
    /// <remarks>
    /// Use this method to avoid memory copy overhead and to directly assign array
    /// pointers from within your code.
    /// 
    /// Arguments to the GetUsedDSC MATLAB function are of type MWArray.
    /// This allows you to pass to MATLAB as arguments instances of any class that can be
    /// converted to MWArrays.   See the main help section for the
    /// class for more information.
    /// 
    /// For example:
    /// <newpara></newpara>
    /// 
    /// <CodeFragment>
    /// 
    ///   // C# Code
    ///   public static void Main()
    ///   {
    ///         Class1 TestClass = new Class1();
    ///         double a = 0, b = 1;
    ///         MWArray mwOut = null;            // This variable will be allocated to the
    ///                                          // correct pointer by the compiler runtime.
    ///         TestClass.GetUsedDSC(1, ref mwOut , a, b);
    ///   }
    /// </CodeFragment>
    /// </remarks>
    public void GetUsedDSC(int numArgsOut, ref MWArray[] argsOut, MWArray[] argsIn)
    {
      // The function name comes before numArgsOut here, unlike the overloads that return an array.
      // argsOut is filled in place through the ref parameter.
      mcr.EvaluateFunction("GetUsedDSC", numArgsOut, ref argsOut, argsIn);
    }
    /// <summary>
    /// Provides an interface for the GetUsedPSC function in which the input and output
    /// arguments are specified as an array of MWArrays.  
    /// <newpara></newpara>
    /// M-Documentation:
    /// <newpara></newpara>
    /// This function returns the index of used pilot sub-carrier (PSC) 
    /// and corresponding value from vPilotMapping. 
    /// 
    /// Input: 
    /// 
    /// (required) vPilotMapping: from Permutation_*Class. 
    /// 
    /// (optional, default = 0)  iSym: OFDM symbol index starting from 0. 
    /// 
    /// (optional, default = 0) iSubch: Sub-channel index. 
    /// 
    /// (optional, default = 0) iNofSym:  number of OFDM symbol
    /// 
    /// (optional, default=ones(1, iNofSym)) TxAnt: Transmitter antenna index starting
    /// from 0. 
    /// 
    /// Output: a vector of indices starting from 1. 
    /// @Version 1.0
    /// @Since Dec. 9, 2008 
    /// 
    /// <CodeFragment>
    /// [axPSCIndex, axPSCValue] = GETUSEDPSC(vPilotMapping, iSym, iSubch, iNofSym, TxAnt)
    /// </CodeFragment>
    /// </summary>
    /// <returns>An array of length "nargout" containing the
    /// output arguments.</returns>
    ///
    public MWArray GetUsedPSC()
    {
      // Calls GetUsedPSC with no inputs, even though vPilotMapping is documented as required. The
      // outcome is decided inside the compiled function.
      return mcr.EvaluateFunction("GetUsedPSC", new MWArray[]{});
    }


    /// <summary>
    /// Provides the standard interface for calling the GetUsedPSC MATLAB function with
    /// MWArray input arguments.  
    /// <newpara></newpara>
    /// M-Documentation:
    /// <newpara></newpara>
    /// This function returns the index of used pilot sub-carrier (PSC) 
    /// and corresponding value from vPilotMapping. 
    /// 
    /// Input: 
    /// 
    /// (required) vPilotMapping: from Permutation_*Class. 
    /// 
    /// (optional, default = 0)  iSym: OFDM symbol index starting from 0. 
    /// 
    /// (optional, default = 0) iSubch: Sub-channel index. 
    /// 
    /// (optional, default = 0) iNofSym:  number of OFDM symbol
    /// 
    /// (optional, default=ones(1, iNofSym)) TxAnt: Transmitter antenna index starting
    /// from 0. 
    /// 
    /// Output: a vector of indices starting from 1. 
    /// @Version 1.0
    /// @Since Dec. 9, 2008 
    /// 
    /// <CodeFragment>
    /// [axPSCIndex, axPSCValue] = GETUSEDPSC(vPilotMapping, iSym, iSubch, iNofSym, TxAnt)
    /// </CodeFragment>
    /// 
    /// Arguments to the GetUsedPSC MATLAB function are MWArray
    /// arrays.
    /// 
    /// The last five arguments to GetUsedPSC MATLAB function are optional and can be 
    /// passed as MWArrays, or as arguments of any type that
    /// can be converted to MWArray objects. 
    /// </summary>
    /// <returns>An array of length "nargout" of MWArrays containing the
    /// results returned by GetUsedPSC MATLAB function.</returns>
    ///
    public MWArray GetUsedPSC(MWArray vPilotMapping)
    {
      // The omitted iSym, iSubch and iNofSym default to 0. TxAnt defaults to ones(1, iNofSym),
      // which for iNofSym 3 would be [1 1 1].
      return mcr.EvaluateFunction("GetUsedPSC", vPilotMapping);
    }


    /// <summary>
    /// Provides the standard interface for calling the GetUsedPSC MATLAB function with
    /// MWArray input arguments.  
    /// <newpara></newpara>
    /// M-Documentation:
    /// <newpara></newpara>
    /// This function returns the index of used pilot sub-carrier (PSC) 
    /// and corresponding value from vPilotMapping. 
    /// 
    /// Input: 
    /// 
    /// (required) vPilotMapping: from Permutation_*Class. 
    /// 
    /// (optional, default = 0)  iSym: OFDM symbol index starting from 0. 
    /// 
    /// (optional, default = 0) iSubch: Sub-channel index. 
    /// 
    /// (optional, default = 0) iNofSym:  number of OFDM symbol
    /// 
    /// (optional, default=ones(1, iNofSym)) TxAnt: Transmitter antenna index starting
    /// from 0. 
    /// 
    /// Output: a vector of indices starting from 1. 
    /// @Version 1.0
    /// @Since Dec. 9, 2008 
    /// 
    /// <CodeFragment>
    /// [axPSCIndex, axPSCValue] = GETUSEDPSC(vPilotMapping, iSym, iSubch, iNofSym, TxAnt)
    /// </CodeFragment>
    /// 
    /// Arguments to the GetUsedPSC MATLAB function are MWArray
    /// arrays.
    /// 
    /// The last four arguments to GetUsedPSC MATLAB function are optional and can be 
    /// passed as MWArrays, or as arguments of any type that
    /// can be converted to MWArray objects. 
    /// </summary>
    /// <returns>An array of length "nargout" of MWArrays containing the
    /// results returned by GetUsedPSC MATLAB function.</returns>
    ///
    public MWArray GetUsedPSC(MWArray vPilotMapping, MWArray iSym)
    {
      // iSym counts from 0, while the returned pilot indices count from 1. Subtract 1 from an
      // index before using it on a zero-based .NET array.
      return mcr.EvaluateFunction("GetUsedPSC", vPilotMapping, iSym);
    }


    /// <summary>
    /// Provides the standard interface for calling the GetUsedPSC MATLAB function with
    /// MWArray input arguments.  
    /// <newpara></newpara>
    /// M-Documentation:
    /// <newpara></newpara>
    /// This function returns the index of used pilot sub-carrier (PSC) 
    /// and corresponding value from vPilotMapping. 
    /// 
    /// Input: 
    /// 
    /// (required) vPilotMapping: from Permutation_*Class. 
    /// 
    /// (optional, default = 0)  iSym: OFDM symbol index starting from 0. 
    /// 
    /// (optional, default = 0) iSubch: Sub-channel index. 
    /// 
    /// (optional, default = 0) iNofSym:  number of OFDM symbol
    /// 
    /// (optional, default=ones(1, iNofSym)) TxAnt: Transmitter antenna index starting
    /// from 0. 
    /// 
    /// Output: a vector of indices starting from 1. 
    /// @Version 1.0
    /// @Since Dec. 9, 2008 
    /// 
    /// <CodeFragment>
    /// [axPSCIndex, axPSCValue] = GETUSEDPSC(vPilotMapping, iSym, iSubch, iNofSym, TxAnt)
    /// </CodeFragment>
    /// 
    /// Arguments to the GetUsedPSC MATLAB function are MWArray
    /// arrays.
    /// 
    /// The last three arguments to GetUsedPSC MATLAB function are optional and can be 
    /// passed as MWArrays, or as arguments of any type that
    /// can be converted to MWArray objects. 
    /// </summary>
    /// <returns>An array of length "nargout" of MWArrays containing the
    /// results returned by GetUsedPSC MATLAB function.</returns>
    ///
    public MWArray GetUsedPSC(MWArray vPilotMapping, MWArray iSym, MWArray iSubch)
    {
      // Inputs are positional. iNofSym and TxAnt are omitted together, so both take their
      // documented defaults.
      return mcr.EvaluateFunction("GetUsedPSC", vPilotMapping, iSym, iSubch);
    }


    /// <summary>
    /// Provides the standard interface for calling the GetUsedPSC MATLAB function with
    /// MWArray input arguments.  
    /// <newpara></newpara>
    /// M-Documentation:
    /// <newpara></newpara>
    /// This function returns the index of used pilot sub-carrier (PSC) 
    /// and corresponding value from vPilotMapping. 
    /// 
    /// Input: 
    /// 
    /// (required) vPilotMapping: from Permutation_*Class. 
    /// 
    /// (optional, default = 0)  iSym: OFDM symbol index starting from 0. 
    /// 
    /// (optional, default = 0) iSubch: Sub-channel index. 
    /// 
    /// (optional, default = 0) iNofSym:  number of OFDM symbol
    /// 
    /// (optional, default=ones(1, iNofSym)) TxAnt: Transmitter antenna index starting
    /// from 0. 
    /// 
    /// Output: a vector of indices starting from 1. 
    /// @Version 1.0
    /// @Since Dec. 9, 2008 
    /// 
    /// <CodeFragment>
    /// [axPSCIndex, axPSCValue] = GETUSEDPSC(vPilotMapping, iSym, iSubch, iNofSym, TxAnt)
    /// </CodeFragment>
    /// 
    /// Arguments to the GetUsedPSC MATLAB function are MWArray
    /// arrays.
    /// 
    /// The last two arguments to GetUsedPSC MATLAB function are optional and can be 
    /// passed as MWArrays, or as arguments of any type that
    /// can be converted to MWArray objects. 
    /// </summary>
    /// <returns>An array of length "nargout" of MWArrays containing the
    /// results returned by GetUsedPSC MATLAB function.</returns>
    ///
    public MWArray GetUsedPSC(MWArray vPilotMapping, MWArray iSym, MWArray iSubch, MWArray iNofSym)
    {
      // With iNofSym given but TxAnt omitted, TxAnt's default is sized from this iNofSym. For
      // example, iNofSym 2 gives [1 1].
      return mcr.EvaluateFunction("GetUsedPSC", vPilotMapping, iSym, iSubch, iNofSym);
    }


    /// <summary>
    /// Provides the standard interface for calling the GetUsedPSC MATLAB function with
    /// MWArray input arguments.  
    /// <newpara></newpara>
    /// M-Documentation:
    /// <newpara></newpara>
    /// This function returns the index of used pilot sub-carrier (PSC) 
    /// and corresponding value from vPilotMapping. 
    /// 
    /// Input: 
    /// 
    /// (required) vPilotMapping: from Permutation_*Class. 
    /// 
    /// (optional, default = 0)  iSym: OFDM symbol index starting from 0. 
    /// 
    /// (optional, default = 0) iSubch: Sub-channel index. 
    /// 
    /// (optional, default = 0) iNofSym:  number of OFDM symbol
    /// 
    /// (optional, default=ones(1, iNofSym)) TxAnt: Transmitter antenna index starting
    /// from 0. 
    /// 
    /// Output: a vector of indices starting from 1. 
    /// @Version 1.0
    /// @Since Dec. 9, 2008 
    /// 
    /// <CodeFragment>
    /// [axPSCIndex, axPSCValue] = GETUSEDPSC(vPilotMapping, iSym, iSubch, iNofSym, TxAnt)
    /// </CodeFragment>
    /// 
    /// Arguments to the GetUsedPSC MATLAB function are MWArray
    /// arrays.
    /// 
    /// The last argument to GetUsedPSC MATLAB function is optional and can be 
    /// passed as MWArrays, or as arguments of any type that
    /// can be converted to MWArray objects. 
    /// </summary>
    /// <returns>An array of length "nargout" of MWArrays containing the
    /// results returned by GetUsedPSC MATLAB function.</returns>
    ///
    public MWArray GetUsedPSC(MWArray vPilotMapping, MWArray iSym, MWArray iSubch, MWArray iNofSym, MWArray TxAnt)
    {
      // Passes all five documented inputs, so no default applies inside the function.
      return mcr.EvaluateFunction("GetUsedPSC", vPilotMapping, iSym, iSubch, iNofSym, TxAnt);
    }


    /// <summary>
    /// Provides an interface for the GetUsedPSC function in which the input and output
    /// arguments are specified as an array of MWArrays.  This method will allocate and return
    /// by reference the output argument of the GetUsedPSC MATLAB function.
    /// </summary>
    /// <returns>An array of length "numArgsOut" containing the
    /// output arguments.</returns>
    /// <remarks>
    /// Use this method when calling a deployed M-function with multiple
    /// return arguments.  By calling this method and specifying the size (numArgsOut) of the
    /// output, your code can directly check the validity of the number of returned
    /// arguments. 
    /// 
    /// Arguments to the GetUsedPSC MATLAB function are of type MWArray.
    /// This allows you to pass to MATLAB as arguments instances of any class that can be
    /// converted to MWArrays.   See the main help section for the
    /// class for more information.
    /// </remarks>
    public MWArray[] GetUsedPSC(int numArgsOut)
    {
      // Returns numArgsOut outputs with no inputs. With numArgsOut 2, element [0] holds axPSCIndex
      // and element [1] holds axPSCValue.
      return mcr.EvaluateFunction(numArgsOut, "GetUsedPSC", new MWArray[]{});
    }


    /// <summary>
    /// Provides an interface for the GetUsedPSC function in which the input and output
    /// arguments are specified as an array of MWArrays.  This method will allocate and return
    /// by reference the output argument of the GetUsedPSC MATLAB function.
    /// </summary>
    /// <returns>An array of length "numArgsOut" containing the
    /// output arguments.</returns>
    /// <remarks>
    /// Use this method when calling a deployed M-function with multiple
    /// return arguments.  By calling this method and specifying the size (numArgsOut) of the
    /// output, your code can directly check the validity of the number of returned
    /// arguments. 
    /// 
    /// The last five arguments to GetUsedPSC MATLAB function are optional and can be 
    /// passed as MWArrays, or as arguments of any type that
    /// can be converted to MWArray objects.
    /// 
    /// Arguments to the GetUsedPSC MATLAB function are of type MWArray.
    /// This allows you to pass to MATLAB as arguments instances of any class that can be
    /// converted to MWArrays.   See the main help section for the
    /// class for more information.
    /// </remarks>
    public MWArray[] GetUsedPSC(int numArgsOut, MWArray vPilotMapping)
    {
      // An int first argument always selects this overload as numArgsOut, because an exact int
      // match wins over any conversion to MWArray. vPilotMapping must therefore be passed as an
      // MWArray.
      return mcr.EvaluateFunction(numArgsOut, "GetUsedPSC", vPilotMapping);
    }


    /// <summary>
    /// Provides an interface for the GetUsedPSC function in which the input and output
    /// arguments are specified as an array of MWArrays.  This method will allocate and return
    /// by reference the output argument of the GetUsedPSC MATLAB function.
    /// </summary>
    /// <returns>An array of length "numArgsOut" containing the
    /// output arguments.</returns>
    /// <remarks>
    /// Use this method when calling a deployed M-function with multiple
    /// return arguments.  By calling this method and specifying the size (numArgsOut) of the
    /// output, your code can directly check the validity of the number of returned
    /// arguments. 
    /// 
    /// The last four arguments to GetUsedPSC MATLAB function are optional and can be 
    /// passed as MWArrays, or as arguments of any type that
    /// can be converted to MWArray objects.
    /// 
    /// Arguments to the GetUsedPSC MATLAB function are of type MWArray.
    /// This allows you to pass to MATLAB as arguments instances of any class that can be
    /// converted to MWArrays.   See the main help section for the
    /// class for more information.
    /// </remarks>
    public MWArray[] GetUsedPSC(int numArgsOut, MWArray vPilotMapping, MWArray iSym)
    {
      // Results are returned in the documented order: the index vector first, then the value
      // vector.
      return mcr.EvaluateFunction(numArgsOut, "GetUsedPSC", vPilotMapping, iSym);
    }


    /// <summary>
    /// Provides an interface for the GetUsedPSC function in which the input and output
    /// arguments are specified as an array of MWArrays.  This method will allocate and return
    /// by reference the output argument of the GetUsedPSC MATLAB function.
    /// </summary>
    /// <returns>An array of length "numArgsOut" containing the
    /// output arguments.</returns>
    /// <remarks>
    /// Use this method when calling a deployed M-function with multiple
    /// return arguments.  By calling this method and specifying the size (numArgsOut) of the
    /// output, your code can directly check the validity of the number of returned
    /// arguments. 
    /// 
    /// The last three arguments to GetUsedPSC MATLAB function are optional and can be 
    /// passed as MWArrays, or as arguments of any type that
    /// can be converted to MWArray objects.
    /// 
    /// Arguments to the GetUsedPSC MATLAB function are of type MWArray.
    /// This allows you to pass to MATLAB as arguments instances of any class that can be
    /// converted to MWArrays.   See the main help section for the
    /// class for more information.
    /// </remarks>
    public MWArray[] GetUsedPSC(int numArgsOut, MWArray vPilotMapping, MWArray iSym, MWArray iSubch)
    {
      // iNofSym and TxAnt are omitted and take their documented defaults.
      return mcr.EvaluateFunction(numArgsOut, "GetUsedPSC", vPilotMapping, iSym, iSubch);
    }


    /// <summary>
    /// Provides an interface for the GetUsedPSC function in which the input and output
    /// arguments are specified as an array of MWArrays.  This method will allocate and return
    /// by reference the output argument of the GetUsedPSC MATLAB function.
    /// </summary>
    /// <returns>An array of length "numArgsOut" containing the
    /// output arguments.</returns>
    /// <remarks>
    /// Use this method when calling a deployed M-function with multiple
    /// return arguments.  By calling this method and specifying the size (numArgsOut) of the
    /// output, your code can directly check the validity of the number of returned
    /// arguments. 
    /// 
    /// The last two arguments to GetUsedPSC MATLAB function are optional and can be 
    /// passed as MWArrays, or as arguments of any type that
    /// can be converted to MWArray objects.
    /// 
    /// Arguments to the GetUsedPSC MATLAB function are of type MWArray.
    /// This allows you to pass to MATLAB as arguments instances of any class that can be
    /// converted to MWArrays.   See the main help section for the
    /// class for more information.
    /// </remarks>
    public MWArray[] GetUsedPSC(int numArgsOut, MWArray vPilotMapping, MWArray iSym, MWArray iSubch, 
                         MWArray iNofSym)
    {
      // TxAnt is omitted, so its default length follows the iNofSym passed here.
      return mcr.EvaluateFunction(numArgsOut, "GetUsedPSC", vPilotMapping, iSym, iSubch, iNofSym);
    }


    /// <summary>
    /// Provides an interface for the GetUsedPSC function in which the input and output
    /// arguments are specified as an array of MWArrays.  This method will allocate and return
    /// by reference the output argument of the GetUsedPSC MATLAB function.
    /// </summary>
    /// <returns>An array of length "numArgsOut" containing the
    /// output arguments.</returns>
    /// <remarks>
    /// Use this method when calling a deployed M-function with multiple
    /// return arguments.  By calling this method and specifying the size (numArgsOut) of the
    /// output, your code can directly check the validity of the number of returned
    /// arguments. 
    /// 
    /// The last argument to GetUsedPSC MATLAB function is optional and can be 
    /// passed as MWArrays, or as arguments of any type that
    /// can be converted to MWArray objects.
    /// 
    /// Arguments to the GetUsedPSC MATLAB function are of type MWArray.
    /// This allows you to pass to MATLAB as arguments instances of any class that can be
    /// converted to MWArrays.   See the main help section for the
    /// class for more information.
    /// </remarks>
    public MWArray[] GetUsedPSC(int numArgsOut, MWArray vPilotMapping, MWArray iSym, MWArray iSubch, 
                         MWArray iNofSym, MWArray TxAnt)
    {
      // Passes every documented input. A count of 2 returns both the pilot index vector and the
      // pilot value vector.
      return mcr.EvaluateFunction(numArgsOut, "GetUsedPSC", vPilotMapping, iSym, iSubch, iNofSym, TxAnt);
    }


    /// <summary>
    /// Provides an interface for the GetUsedPSC function in which the input and output
    /// arguments are specified as an array of MWArrays.  In this interface, the return
    /// arguments are specified by the caller.
    /// </summary>
    /// <returns>An array of length "ArgsOut" containing the
    /// output arguments.</returns>  
    /// <remarks>
    /// Use this method to avoid memory copy overhead and to directly assign array
    /// pointers from within your code.
    /// 
    /// Arguments to the GetUsedPSC MATLAB function are of type MWArray.
    /// This allows you to pass to MATLAB as arguments instances of any class that can be
    /// converted to MWArrays.   See the main help section for the
    /// class for more information.
    /// 
    /// For example:
    /// <newpara></newpara>
    /// 
    /// <CodeFragment>
    /// 
    ///   // C# Code
    ///   public static void Main()
    ///   {
    ///         Class1 TestClass = new Class1();
    ///         double a = 0, b = 1;
    ///         MWArray mwOut = null;            // This variable will be allocated to the
    ///                                          // correct pointer by the compiler runtime.
    ///         TestClass.GetUsedPSC(1, ref mwOut , a, b);
    ///   }
    /// </CodeFragment>
    /// </remarks>
    public void GetUsedPSC(int numArgsOut, ref MWArray[] argsOut, MWArray[] argsIn)
    {
      // The function name comes before numArgsOut here, unlike the overloads that return an array.
      // The results replace the caller's argsOut through the ref parameter.
      mcr.EvaluateFunction("GetUsedPSC", numArgsOut, ref argsOut, argsIn);
    }
    #endregion
  }
}
