// Progress and error values the loaders, the port search and the Excel conversion report.
namespace VScanComm
{
    /// <summary>
    /// Handlers treat FINISHED and ERROR as the two final states; the example waits for either one.
    /// </summary>
    public enum ProgressStatus { STARTING, INPROGRESS, FINISHING, FINISHED, ERROR }

    public enum AppDownloadError { NO_ERROR, FILE_NOT_FOUND, GALLATEC_NOTFOUND, PREPARE_FAILED, DL_FAILED, SETACTIVE_FAILED }

    public enum DLProgramError { NO_ERROR, GALLATEC_OBJECT_NOT_FOUND, PREPARE_FAILED, DOWNLOAD_REJECTED, LOADSTATE_NOT_ACTIVE, DOWNLOAD_ABORTED }

    public enum SearchVScanError { NO_ERROR }

    /// <summary>
    /// Object ids of the device's capability list (the GallatecObject.OBJECTID_* values). The APPL_*
    /// entries are capabilities the library skips; they only need ids that clash with no object.
    /// </summary>
    public enum ProtocolObject
    {
        /// <summary>
        /// Each member equals its GallatecObject id, so a cast between ProtocolObject and an object
        /// id keeps the number.
        /// </summary>
        IDENTITY = GallatecObjects.GallatecObject.OBJECTID_IDENTITY,
        APPLICATION = GallatecObjects.GallatecObject.OBJECTID_APPLICATION_FIRMWARE,
        BOOTLOADER = GallatecObjects.GallatecObject.OBJECTID_BOOT_FIRMWARE,
        DIAGNOSTIC = GallatecObjects.GallatecObject.OBJECTID_DIAGNOSIS,
        ANTENNA = GallatecObjects.GallatecObject.OBJECTID_ANTENNA,
        TAGREADER = GallatecObjects.GallatecObject.OBJECTID_TAGREADER,
        BATTMANAGER = GallatecObjects.GallatecObject.OBJECTID_BATTERY_MANAGER,
        CLOCK = GallatecObjects.GallatecObject.OBJECTID_CLOCK,
        DATABASE = GallatecObjects.GallatecObject.OBJECTID_DATABASE,
        AN_MEAS = GallatecObjects.GallatecObject.OBJECTID_ANALOGUE_SAMPLE_INPUT,
        SETTINGS = GallatecObjects.GallatecObject.OBJECTID_SETTINGS,
        LCD_FRAME = GallatecObjects.GallatecObject.OBJECTID_LCDDISPLAY,
        KEYBOARD = GallatecObjects.GallatecObject.OBJECTID_KEYBOARD,
        /// <summary>
        /// The members after APPL_BUILD count up by one, so APPL_VER is 0x4E22 and APPL_DESTINATION
        /// is 0x4E28.
        /// </summary>
        APPL_BUILD = 0x4E21, APPL_VER, APPL_COMPATIBLE, APPL_RELEASE, APPL_OPTIONS, APPL_TYPE, APPL_OPTIMISED, APPL_DESTINATION
    }
}

namespace VScanComm.GallatecObjects
{
    // Further spellings of the object ids some object classes pass to their base constructor.
    public enum GallatecObjectType { Antenna = GallatecObject.OBJECTID_ANTENNA, Database = GallatecObject.OBJECTID_DATABASE }

    /// <summary>
    /// These hold the same numbers as the matching ProtocolObject members, so a value converts
    /// between these enums by a cast.
    /// </summary>
    public enum ObjectType { TAGREADER = GallatecObject.OBJECTID_TAGREADER, DIAGNOSIS = GallatecObject.OBJECTID_DIAGNOSIS }

    public enum GallatecObjects { APPL_FIRMW = GallatecObject.OBJECTID_APPLICATION_FIRMWARE }

    /// <summary>
    /// Takes the object number and the property number of the message.
    /// </summary>
    public delegate void MessageRejectedHandler(byte objectnr, byte propnr);

    /// <summary>
    /// The database object reports progress as total and current counts; the records handler also
    /// hands over the table.
    /// </summary>
    public delegate void GetRecordsHandler(DatabaseObject sender, int total, int current, Database.VScanTable table);
    public delegate void SetRecordsHandler(DatabaseObject sender, int total, int current);
    public delegate void GetTemplatesHandler(DatabaseObject sender, int total, int current, Database.VScanTemplate template);
    public delegate void SetTemplatesHandler(DatabaseObject sender, int total, int current);
}

namespace VScanComm.Types
{
    /// <summary>Type indexes of the user types built from a template class (the DBTypes constants).</summary>
    public enum UserTypeTemplates { numerictype = DBTypes.UTYPE_NUMERIC, vstype2hActivity1 = DBTypes.VTYPE_2H_ACT1, vstype2hActivity14 = DBTypes.VTYPE_2H_ACT14 }
}

namespace VScanComm.Database
{
    /// <summary>
    /// These Excel conversion handlers report a text message rather than an error enum;
    /// XlsToRecordsProgress also passes the table.
    /// </summary>
    public delegate void XlsToRecordsProgress(ProgressStatus status, string msg, int total, int current, VScanTable table);
    public delegate void RecordsToXlsProgress(ProgressStatus status, string msg, int total, int current);
}

namespace VScanComm.UtilityFunctions
{
    using VScanComm.Database;

    /// <summary>
    /// DlTemplatesError, unlike the other three, has no COMMUNICATION_ERROR value.
    /// </summary>
    public enum DlRecordsError { NO_ERROR, GALLATEC_OBJECT_NOT_FOUND, COMMUNICATION_ERROR }
    public enum UlRecordsError { NO_ERROR, GALLATEC_OBJECT_NOT_FOUND, COMMUNICATION_ERROR }
    public enum DlTemplatesError { NO_ERROR, GALLATEC_OBJECT_NOT_FOUND }
    public enum UlTemplatesError { NO_ERROR, GALLATEC_OBJECT_NOT_FOUND, COMMUNICATION_ERROR }

    /// <summary>
    /// The download handlers carry their result; the example takes the table from the FINISHED or
    /// ERROR call.
    /// </summary>
    public delegate void DlRecordsProgress(ProgressStatus status, DlRecordsError error, int total, int current, VScanTable table);
    public delegate void UlRecordsProgress(ProgressStatus status, UlRecordsError error, int total, int current);
    public delegate void DlTemplatesProgress(ProgressStatus status, DlTemplatesError error, int total, int current, VScanTemplate template);
    public delegate void UlTemplatesProgress(ProgressStatus status, UlTemplatesError error, int total, int current);

    public static class ByteArrayExtensions
    {
        /// <summary>The bytes up to the first zero as text (Utils.ByteArrayToString).</summary>
        public static string ByteArrayToString(this byte[] array)
        {
            // Forwards to Utils, so the extension call and the static call give the same text.
            return Utils.ByteArrayToString(array);
        }
    }
}
