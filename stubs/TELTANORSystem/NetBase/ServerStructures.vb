' Stand-in for the maker's TELTANORSystem framework: the task and command structures that a socket request carries.
Namespace TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

    ''' <summary>
    ''' Which application, module and task a request is for (App/Module/Task, e.g. "HRE"/"HRMFMNT"/"GENERAL").
    ''' </summary>
    Public Structure ServerTaskInfo
        Public Task_App As String
        Public Task_Module As String
        Public Task_Task As String

        Public Sub New(ByVal app As String, ByVal moduleName As String, ByVal task As String)
            Task_App = app
            Task_Module = moduleName
            Task_Task = task
        End Sub
    End Structure

    ''' <summary>
    ''' One command to the server: command, option, location, extend flag and the request data.
    ''' </summary>
    Public Structure ServerCommandInfo
        Public TaskInfo As ServerTaskInfo
        Public Command As String
        Public CmdOption As String
        Public Location As String
        Public Extend As String
        Public Message As String
        ''' <summary>How many records Message holds, when the command sends records.</summary>
        Public NumberOfRecords As String
        ''' <summary>For data-set requests: the database (e.g. "SYSCTL"), the data set in it, the first record wanted and how many (0 = all).</summary>
        Public Database As String
        Public DataSetName As String
        Public StartRecord As Integer
        Public MaxRecords As Integer

        Public Sub New(ByVal task As ServerTaskInfo, ByVal cmd As String, ByVal opt As String, ByVal loc As String, ByVal ext As String, ByVal data As String)
            TaskInfo = task
            Command = cmd
            CmdOption = opt
            Location = loc
            Extend = ext
            Message = data
        End Sub

        Public Sub New(ByVal task As ServerTaskInfo, ByVal cmd As String, ByVal opt As String, ByVal loc As String, ByVal ext As String, ByVal data As String,
                       ByVal database As String, ByVal dataSetName As String, ByVal startRecord As Integer, ByVal maxRecords As Integer)
            Me.New(task, cmd, opt, loc, ext, data)
            Me.Database = database
            Me.DataSetName = dataSetName
            Me.StartRecord = startRecord
            Me.MaxRecords = maxRecords
        End Sub
    End Structure

End Namespace
