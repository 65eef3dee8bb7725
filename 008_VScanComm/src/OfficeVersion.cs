/*
 * Maps Office versions and applications between enum values, display strings, major version
 * numbers and ProgIDs. GetApplicationVersion detects the installed version in four steps. It turns
 * the app into its ProgID and reads the default value of that ProgID's CurVer key under
 * HKEY_CLASSES_ROOT. It then cuts off the text after the last dot and maps that number back to the
 * enum through StringToVersion. Every failure along the way yields eOfficeVersion_Unknown.
 */
using System;
using Microsoft.Win32;

/// <summary>
/// Has only static members and keeps no state.
/// </summary>
class OfficeVersion
{
    #region Const & Enum

    //Enumeration of relevant Office-versions
    public enum eOfficeVersion
    {
        eOfficeVersion_Unknown = 0,
        eOfficeVersion_95,
        eOfficeVersion_97,
        eOfficeVersion_2000,
        eOfficeVersion_XP,
        eOfficeVersion_2003,
        eOfficeVersion_2007,
    }

    //Supported apps
    public enum eOfficeApp
    {
        eOfficeApp_Word,
        eOfficeApp_Excel,
        eOfficeApp_Outlook,
        eOfficeApp_Access,
        eOfficeApp_PowerPoint,
    }
    #endregion

    #region "Static methods"

    //Get a string representing the type, using eOfficeVersion as input
    public static string GetVersionAsString(eOfficeVersion officeVersion)
    {
        // Unknown yields "Not found", while an integer cast to this enum outside its defined
        // values falls to the default and yields an empty string.
        switch (officeVersion)
        {
            case eOfficeVersion.eOfficeVersion_Unknown:
                return "Not found";

            case eOfficeVersion.eOfficeVersion_95:
                return "Office 95";

            case eOfficeVersion.eOfficeVersion_97:
                return "Office 97";

            case eOfficeVersion.eOfficeVersion_2000:
                return "Office 2000";

            case eOfficeVersion.eOfficeVersion_XP:
                return "Office XP";

            case eOfficeVersion.eOfficeVersion_2003:
                return "Office 2003";

            case eOfficeVersion.eOfficeVersion_2007:
                return "Office 2007";

            default:
                return "";
        }
    }

    //Return integer representation of version
    public static int GetVersionAsInt(eOfficeVersion officeVersion)
    {
        // These numbers are the inverse of StringToVersion; for example, eOfficeVersion_2003 gives
        // 11, and "11" parses back to eOfficeVersion_2003. Unknown and undefined values both give
        // 0.
        switch (officeVersion)
        {
            case eOfficeVersion.eOfficeVersion_Unknown:
                return 0;
            case eOfficeVersion.eOfficeVersion_95:
                return 7;
            case eOfficeVersion.eOfficeVersion_97:
                return 8;
            case eOfficeVersion.eOfficeVersion_2000:
                return 9;
            case eOfficeVersion.eOfficeVersion_XP:
                return 10;
            case eOfficeVersion.eOfficeVersion_2003:
                return 11;
            case eOfficeVersion.eOfficeVersion_2007:
                return 12;
            default:
                return 0;
        }
    }

    //Return a string representation of office applications
    public static string GetApplicationAsString(eOfficeApp officeApp)
    {
        switch (officeApp)
        {
            case eOfficeApp.eOfficeApp_Word:
                return "Word";
            case eOfficeApp.eOfficeApp_Excel:
                return "Excel";
            case eOfficeApp.eOfficeApp_Outlook:
                return "Outlook";
            case eOfficeApp.eOfficeApp_Access:
                return "Access";
            case eOfficeApp.eOfficeApp_PowerPoint:
                return "Powerpoint";
            default:
                return "";
        }
    }

    //Get ProgID used to open office applications
    static string GetProgID(eOfficeApp officeApp)
    {
        // The returned name is the registry key that GetApplicationVersion opens under
        // ClassesRoot.
        switch (officeApp)
        {
            case eOfficeApp.eOfficeApp_Word:
                return "Word.Application";

            case eOfficeApp.eOfficeApp_Excel:
                return "Excel.Application";

            case eOfficeApp.eOfficeApp_Outlook:
                return "Outlook.Application";

            case eOfficeApp.eOfficeApp_Access:
                return "Access.Application";

            case eOfficeApp.eOfficeApp_PowerPoint:
                return "Powerpoint.Application";

            default:
                return "";
        }
    }

    //Convert a string to an eOfficeVersion
    static eOfficeVersion StringToVersion(String versionString)
    {
        // Matching is exact and ordinal, so "12.0" or " 12" yields Unknown rather than
        // eOfficeVersion_2007.
        if (versionString.Equals("7"))
        {
            return eOfficeVersion.eOfficeVersion_95;
        }
        else if (versionString.Equals("8"))
        {
            return eOfficeVersion.eOfficeVersion_97;
        }
        else if (versionString.Equals("9"))
        {
            return eOfficeVersion.eOfficeVersion_2000;
        }
        else if (versionString.Equals("10"))
        {
            return eOfficeVersion.eOfficeVersion_XP;
        }
        else if (versionString.Equals("11"))
        {
            return eOfficeVersion.eOfficeVersion_2003;
        }
        else if (versionString.Equals("12"))
        {
            return eOfficeVersion.eOfficeVersion_2007;
        }
        else
        {
            return eOfficeVersion.eOfficeVersion_Unknown;
        }
    }

    //Get version of a particular application (suplied as an eOfficeApp enum)
    public static eOfficeVersion GetApplicationVersion(eOfficeApp appToCheck)
    {
        String ProgID = GetProgID(appToCheck);
        try
        {
            // OpenSubKey returns null when the key is absent. The next call then throws, and the
            // catch below turns that into Unknown.
            RegistryKey appKey = Registry.ClassesRoot.OpenSubKey(ProgID, false);
            /*
             * This key has string value that defines current version of the app,
             * like 'Word.Application.12' - Current version of Word app installed on system.
             */
            RegistryKey CurrentVer = appKey.OpenSubKey("CurVer", false);
            // Passing null to GetValue reads the key's default value.
            Object verSupported = CurrentVer.GetValue(null);
            if (verSupported == null)
            {
                return eOfficeVersion.eOfficeVersion_Unknown;
            }
            else
            {
                string verRaw = verSupported.ToString();
                // For "Word.Application.12" the last dot is at index 16, so the substring from 17
                // is "12", which maps to eOfficeVersion_2007. With no dot, LastIndexOf gives -1
                // and the whole string is parsed.
                int dotLoc = verRaw.LastIndexOf('.');
                int verStartLoc = dotLoc + 1;
                string verOnly = verRaw.Substring(verStartLoc);
                return StringToVersion(verOnly);
            }
        }
        catch (Exception)
        {
            // Missing keys, denied access and any other exception all collapse to Unknown, so
            // callers cannot tell a failed lookup from a missing application.
            return eOfficeVersion.eOfficeVersion_Unknown;
        }

    }
    #endregion
}
