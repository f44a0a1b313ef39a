' Stand-in for the maker's TELTANORSystem framework: the control enumerations. The program's files spell
' many members several ways; every spelling is here, and spellings that mean the same thing share a value.
Namespace TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

    Public Enum TELTANORTextSpec
        ' Any text.
        AnyText = 0
        Full = 0 : [Char] = 0 : csptStandard = 0 : qAny = 0 : NoSpecification = 0 : All = 0 : None = 0
        Text = 0 : NoSpec = 0 : Normal = 0 : csNone = 0 : Standard = 0 : NormalText = 0 : General = 0
        [Default] = 0 : AllCharacters = 0 : AnyTextNumbersAuthorized = 0
        ' Digits only.
        Numeric = 1
        Number = 1 : [Integer] = 1 : Integers = 1 : csNumeric = 1 : ValidateNumericOnly = 1
        QSSTEXT_INTEGER = 1 : APPLICANTID = 1
        ' Letters, digits and spaces.
        AlphaNumeric = 2
        MixedNumberandText = 2 : CharactersAndNumbers = 2 : AlphaNumericOnly = 2 : ALPHA_NUMERIC = 2
        ' A money amount: digits, one decimal point (MoneyPrecision places), a leading minus if allowed.
        Money = 3
        ' The program's NumbersOnly boxes hold rates and hours with cents.
        NumbersOnly = 3
    End Enum

    Public Enum TELTANORCaptionlabelPosition
        None = 0
        Null = 0 : csUndefined = 0
        ' Left of the control, vertically centred.
        Left = 1
        qLeft = 1 : AlignLeftCenter = 1 : CenterLeft = 1 : LeftOfFit = 1 : CaptionLabelPositionAuto = 1
        ' Left of the control, top edges aligned.
        csplLeftOutsideTopLeftAlign = 2
        ' Above the control, left edges aligned.
        TopLeft = 3
        Top = 3 : TopOfCtrl = 3 : TELTANORAbove = 3
        ' Right of the control, vertically centred.
        RightOfTextControl = 4
        RightMiddle = 4
    End Enum

    Public Enum TELTANORControlGrowToFitSpecs
        None = 0
        NoGrow = 0 : [False] = 0 : csDefault = 0
        ' The drop-down list widens to its widest item.
        LeftAndRight = 1
        All = 1 : GrowDown = 1 : Top = 1
        ' The control itself widens to its widest item while it has focus.
        GrowOnGotFocus_ShrinkOnLostFocus = 2
    End Enum

    Public Enum TELTANORDatePickerStyle
        None = 0
        DateOnly = 0 : TELTANOR_CHILESS = 0
        ' Typed entry plus the drop-down calendar.
        PopupCalendar = 1
        TELTANOR_BORDER = 1
        ' The date is chosen from the calendar only; typing is ignored.
        CalendarOnly = 2
    End Enum

    Public Enum TELTANORDateOnErrorSpecs
        ' A date the picker cannot show is left as it was.
        None = 0
        NoError = 0 : options_as_programmed = 0
        ' ... becomes the zero (blank) date.
        ZeroDate = 1
        ' ... becomes today.
        GotoToday = 2
    End Enum

    Public Enum TELTANORDateTimeFormat
        ' The picker's own CustomFormat.
        User = 0
        ' MM/dd/yyyy
        MonthDayYear_Date = 1
        MMddCCYY = 1 : Full_MMddCCyy = 1
        ' MMM dd, yyyy
        TELTANOR_FORMAT_MON_DD_CCYY = 2
    End Enum

    Public Enum TELTANORStatusStripMode
        Normal = 0
        Standard = 0 : TELTANORGeneric = 0 : Edit = 0 : ParentForm = 0 : DISPLAY_MODE = 0
        UserSelectedDataRecord = 0 : SHOW_PRIMARY_READONLY = 0 : QSSSTATUSSTRIP_ACCTLENGTH7 = 0
        ' Blue strips.
        QSSSS_BLUE = 1
    End Enum

End Namespace

Namespace QSSSystem.ConstantsAndStructures.QSSEnumerations

    ' The older names of two of the enumerations above, with the same values.
    Public Enum QSSTextSpec
        NA = 0
    End Enum

    Public Enum QSSCaptionlabelPosition
        None = 0
        Left = 1
    End Enum

End Namespace
