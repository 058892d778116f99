/*
 * Holds the fixed settings that the MIMOModelClass static constructor passes, in the order
 * declared here, to the MWMCR constructor when it sets up the MATLAB Compiler Runtime for this
 * component. The settings are the component name, the root, two byte arrays, the search paths, the
 * options, a preference folder name and the warning states. All fields are public, static and
 * writable, and that constructor reads them only once. Any change must therefore happen before
 * MIMOModelClass is first used.
 */
namespace MIMOModel
{
    /// <summary>
    /// Only static fields, so nothing here depends on an instance.
    /// </summary>
    public class MCRComponentState
    {
        
        /// <summary>
        /// Goes to MWMCR as its first argument. It matches the start of the preference folder name
        /// further down.
        /// </summary>
        public static string MCC_MIMOModel_name_data = "MIMOModel";
        
        public static string MCC_MIMOModel_root_data = "";
        
        /// <summary>
        /// Passed to MWMCR unchanged as the third argument. Edit these bytes only together with
        /// whatever produced them.
        /// </summary>
        public static byte[] MCC_MIMOModel_public_data = new byte[] {51, 48, 56, 49, 57, 68, 51, 48, 48, 68, 48, 54, 48, 57, 50, 65, 56, 54, 52, 56, 56, 54, 70, 55, 48, 68, 48, 49, 48, 49, 48, 49, 48, 53, 48, 48, 48, 51, 56, 49, 56, 66, 48, 48, 51, 48, 56, 49, 56, 55, 48, 50, 56, 49, 56, 49, 48, 48, 67, 52, 57, 67, 65, 67, 51, 52, 69, 68, 49, 51, 65, 53, 50, 48, 54, 53, 56, 70, 54, 70, 56, 69, 48, 49, 51, 56, 67, 52, 51, 49, 53, 66, 52, 51, 49, 53, 50, 55, 55, 69, 68, 51, 70, 55, 68, 65, 69, 53, 51, 48, 57, 57, 68, 66, 48, 56, 69, 69, 53, 56, 57, 70, 56, 48, 52, 68, 52, 66, 57, 56, 49, 51, 50, 54, 65, 53, 50, 67, 67, 69, 52, 51, 56, 50, 69, 57, 70, 50, 66, 52, 68, 48, 56, 53, 69, 66, 57, 53, 48, 67, 55, 65, 66, 49, 50, 69, 68, 69, 50, 68, 52, 49, 50, 57, 55, 56, 50, 48, 69, 54, 51, 55, 55, 65, 53, 70, 69, 66, 53, 54, 56, 57, 68, 52, 69, 54, 48, 51, 50, 70, 54, 48, 67, 52, 51, 48, 55, 52, 65, 48, 52, 67, 50, 54, 65, 66, 55, 50, 70, 53, 52, 66, 53, 49, 66, 66, 52, 54, 48, 53, 55, 56, 55, 56, 53, 66, 49, 57, 57, 48, 49, 52, 51, 49, 52, 65, 54, 53, 70, 48, 57, 48, 66, 54, 49, 70, 67, 50, 48, 49, 54, 57, 52, 53, 51, 66, 53, 56, 70, 67, 56, 66, 65, 52, 51, 69, 54, 55, 55, 54, 69, 66, 55, 69, 67, 68, 51, 49, 55, 56, 66, 53, 54, 65, 66, 48, 70, 65, 48, 54, 68, 68, 54, 52, 57, 54, 55, 67, 66, 49, 52, 57, 69, 53, 48, 50, 48, 49, 49, 49};
        
        /// <summary>
        /// Passed to MWMCR unchanged as the fourth argument, right after the array above.
        /// </summary>
        public static byte[] MCC_MIMOModel_session_data = new byte[] {65, 68, 67, 68, 56, 68, 70, 65, 68, 48, 48, 55, 48, 68, 66, 70, 52, 51, 56, 55, 49, 70, 56, 48, 65, 56, 48, 67, 66, 70, 69, 52, 48, 50, 53, 68, 66, 57, 49, 54, 66, 70, 49, 51, 53, 68, 50, 69, 49, 69, 54, 69, 49, 50, 65, 54, 65, 48, 53, 52, 49, 50, 48, 68, 49, 68, 54, 55, 51, 53, 68, 53, 65, 66, 52, 49, 67, 69, 66, 68, 52, 55, 49, 55, 49, 69, 51, 52, 48, 57, 52, 51, 68, 65, 56, 70, 50, 57, 55, 48, 52, 54, 54, 53, 69, 55, 70, 55, 48, 48, 69, 66, 55, 66, 69, 56, 70, 53, 69, 57, 52, 68, 53, 54, 70, 53, 55, 49, 52, 56, 53, 53, 51, 51, 52, 69, 68, 52, 66, 52, 69, 69, 65, 52, 69, 48, 51, 66, 52, 51, 48, 66, 70, 57, 69, 70, 56, 56, 68, 52, 66, 66, 67, 66, 53, 65, 69, 52, 52, 68, 49, 57, 70, 55, 54, 54, 69, 55, 51, 51, 70, 53, 52, 65, 54, 50, 49, 66, 69, 56, 51, 68, 50, 70, 52, 49, 49, 66, 52, 52, 50, 49, 48, 55, 53, 70, 54, 52, 68, 69, 53, 49, 57, 52, 56, 67, 67, 69, 53, 68, 67, 69, 68, 52, 52, 53, 66, 69, 56, 55, 70, 52, 48, 52, 49, 51, 56, 51, 49, 66, 49, 53, 67, 49, 57, 57, 53, 54, 54, 65, 53, 65, 52, 56, 67, 55};
        
        /// <summary>
        /// Relative folders and entries beginning with the literal token $TOOLBOXMATLABDIR, handed
        /// to MWMCR as the MATLAB search path.
        /// </summary>
        public static string[] MCC_MIMOModel_matlabpath_data = new string[] {"MIMOModel/", "toolbox/compiler/deploy/", "IEEE802_16a/OFDMA16e/MIMO_Model/Kernel/", "IEEE802_16a/OFDMA16e/MIMO_Model/SimulationHelper/", "IEEE802_16a/OFDMA16e/MIMO_Model/SimulationHelper/xmltoolbox/", "IEEE802_16a/OFDMA16e/MIMO_Model/Kernel/Subclasses/", "IEEE802_16a/OFDMA16e/MIMO_Model/Kernel/Subfunctions/ReadMap/", "$TOOLBOXMATLABDIR/audiovideo/", "$TOOLBOXMATLABDIR/codetools/", "$TOOLBOXMATLABDIR/datafun/", "$TOOLBOXMATLABDIR/datatypes/", "$TOOLBOXMATLABDIR/demos/", "$TOOLBOXMATLABDIR/elfun/", "$TOOLBOXMATLABDIR/elmat/", "$TOOLBOXMATLABDIR/funfun/", "$TOOLBOXMATLABDIR/general/", "$TOOLBOXMATLABDIR/graph2d/", "$TOOLBOXMATLABDIR/graph3d/", "$TOOLBOXMATLABDIR/graphics/", "$TOOLBOXMATLABDIR/guide/", "$TOOLBOXMATLABDIR/hds/", "$TOOLBOXMATLABDIR/helptools/", "$TOOLBOXMATLABDIR/imagesci/", "$TOOLBOXMATLABDIR/iofun/", "$TOOLBOXMATLABDIR/lang/", "$TOOLBOXMATLABDIR/matfun/", "$TOOLBOXMATLABDIR/ops/", "$TOOLBOXMATLABDIR/plottools/", "$TOOLBOXMATLABDIR/polyfun/", "$TOOLBOXMATLABDIR/scribe/", "$TOOLBOXMATLABDIR/sparfun/", "$TOOLBOXMATLABDIR/specfun/", "$TOOLBOXMATLABDIR/specgraph/", "$TOOLBOXMATLABDIR/strfun/", "$TOOLBOXMATLABDIR/timefun/", "$TOOLBOXMATLABDIR/timeseries/", "$TOOLBOXMATLABDIR/uitools/", "$TOOLBOXMATLABDIR/verctrl/", "$TOOLBOXMATLABDIR/winfun/", "toolbox/local/", "toolbox/comm/comm/", "toolbox/comm/commobsolete/", "toolbox/compiler/", "toolbox/signal/signal/", "toolbox/signal/sigtools/"};
        
        /// <summary>
        /// Equals the number of entries in the path array above (7 + 32 + 6 = 45), so adding or
        /// removing a path means updating this number too.
        /// </summary>
        public static int MCC_MIMOModel_matlabpath_data_count = 45;
        
        /// <summary>
        /// Not an empty array: it holds one string made of a single NUL character, while its count
        /// field is 0. The library, application-option and runtime-option arrays below follow the
        /// same pattern.
        /// </summary>
        public static string[] MCC_MIMOModel_classpath_data = new string[] {"\u0000"};
        
        /// <summary>
        /// Stays 0 here even though the array above has Length 1.
        /// </summary>
        public static int MCC_MIMOModel_classpath_data_count = 0;
        
        public static string[] MCC_MIMOModel_libpath_data = new string[] {"\u0000"};
        
        public static int MCC_MIMOModel_libpath_data_count = 0;
        
        public static string[] MCC_MIMOModel_mcr_application_options = new string[] {"\u0000"};
        
        public static int MCC_MIMOModel_mcr_application_option_count = 0;
        
        public static string[] MCC_MIMOModel_mcr_runtime_options = new string[] {"\u0000"};
        
        public static int MCC_MIMOModel_mcr_runtime_option_count = 0;
        
        /// <summary>
        /// Passed to MWMCR as the preference directory argument, after the runtime options and
        /// before the warning states.
        /// </summary>
        public static string MCC_MIMOModel_mcr_pref_dir = "MIMOModel_BAE040D700A1C15DB6D3C52A2675FD18";
        
        /// <summary>
        /// Holds one entry, although the count field below is 0.
        /// </summary>
        public static string[] MCC_MIMOModel_set_warning_state = new string[] {"off:MATLAB:dispatcher:nameConflict"};
        
        /// <summary>
        /// Like the other count fields, this is set by hand and is not derived from the array's
        /// Length.
        /// </summary>
        public static int MCC_MIMOModel_set_warning_state_count = 0;
    }
}
