' Stand-in for the maker's TELTANORSystem framework: the data-form, gender and state enumerations.
' The program's files spell many members several ways; every spelling is here, and spellings that
' mean the same thing share a value (VB names are case-insensitive, so MALE and Male are one).
Namespace TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

    Public Enum DATA_FORM_MODE
        ' Look, don't change. 0, so CBool(mode) is False only here (uctlAccountClass).
        [ReadOnly] = 0
        READ_ONLY = 0 : DATA_MODE_READ_ONLY = 0 : DF_MODE_READONLY = 0
        TELTANORBrowseData = 0 : TELTANOR_NO_EDIT = 0 : INQUIRY = 0
        VIEW_MODE = 0 : VIEW_ONLY = 0 : DisplayMode = 0
        ' Change an existing record.
        Write = 1
        EDIT = 1 : EditMode = 1 : EDIT_MODE = 1 : EDIT_ONLY = 1 : fmEdit = 1 : DATA_UPDATE = 1
        Update_View_Complete = 1 : FullAccessMode = 1 : TELTANOR_EXISTING = 1
        ' Add a new record.
        ADD = 2
        ADD_MODE = 2 : DETAIL = 2 : NEW_ONLY = 2
        ' Work on a screen that adds nothing to be saved (the master-file cache screen).
        ADD_NO_SAVE = 3
        ' Extend an existing record.
        EXTEND = 4
        ' Find or pick a record.
        SEARCH = 5
        SELECTION = 5 : DataEntryMode_FindEmployee = 5
        ' Print only.
        Print = 6
        ' Linked (cached) view, the audit history form's mode.
        DF_MODE_LINK = 7
        ' A menu screen.
        MenuMode = 8
        ' Read-only modes of the time and attendance screens, which set none and are editable by default.
        View_Blank_Only = 9 : DATA_READONLY = 10
    End Enum

    Public Enum GENDERINFO
        ' Not given; also "any" in a search.
        MISSING = 0
        NotRecorded = 0 : Unknown = 0 : All = 0
        ' Server codes M, F, X, N, B, G.
        MALE = 1
        FEMALE = 2
        UNSPECIFIED = 3
        Unisex = 3
        NONBINARY = 4
        BOTH = 5
        Bispirit = 5
        GENDERQUEER = 6
        TG = 6
    End Enum

    ''' <summary>State and territory codes, alphabetical in value order.</summary>
    Public Enum STATES
        AK = 0 : AL = 1 : AR = 2 : [AS] = 3 : AZ = 4 : CA = 5 : CO = 6 : CT = 7 : DC = 8 : DE = 9
        FL = 10 : GA = 11 : GU = 12 : HI = 13 : IA = 14 : ID = 15 : IL = 16 : [IN] = 17 : KS = 18 : KY = 19
        LA = 20 : MA = 21 : MD = 22 : [ME] = 23 : MI = 24 : MN = 25 : MO = 26 : MP = 27 : MS = 28 : MT = 29
        NC = 30 : ND = 31 : NE = 32 : NH = 33 : NJ = 34 : NM = 35 : NV = 36 : NY = 37 : OH = 38 : OK = 39
        [OR] = 40 : PA = 41 : PR = 42 : RI = 43 : SC = 44 : SD = 45 : TN = 46 : TX = 47 : UT = 48 : VA = 49
        VI = 50 : VT = 51 : WA = 52 : WI = 53 : WV = 54 : WY = 55
    End Enum

End Namespace
