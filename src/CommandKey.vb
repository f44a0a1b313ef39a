
''' <summary>
''' Command Key
''' </summary>
''' <remarks></remarks>
Public Structure CommandKey
    ''' Name of hosting application
    Public CK_TaskApp As String
    ''' Hosting module in the applicaiton
    Public CK_TaskModule As String
    ''' Task used by the module
    Public CK_TaskTask As String
    ''' Command key does
    Public CK_Command As String

    'with data options for status, Encryption on or off and Key used
    Public CK_Option As String
    ''' Applicaiton status  A = Application stop
    ''' (No more command keys from this application),
    ''' P = Pause last button, 
    ''' B= pause last button, 
    ''' O= continue
    Public CK_ipStatus As String
    ''' Encryption  N (Encryption off) or blank (NO error when comparing switch statement.
    Public CK_ipEncrypt As String

    'Name or numeral of key used.  If a key has been given then the application can not be terminated.

    Public CK_Key As String
    ''' Single Command Key Buffer Size
    ''' Where the IP & IN buffer sizes for reading and writting
    ''' controls were from generic multi-function software.
    ''' Now they are assigned based on the pertinment posible major complex tasks.
    ''' This is to quick-start a DBase/array for Multi-thread assignments.
    ''' 
    ''' Main Control Buffer Size
    Public CK_BufferSize As Integer
    ''' <summary>
    ''' CommandKey is a structure, so assigning it copies every field. Changing a field on the
    ''' copy leaves the original unchanged, so write back any copy that was edited.
    ''' </summary>
    Public CK_StatusMessageSuccess As String
    Public CK_StatusMessageFail As String
    ''' <summary>
    ''' A new CommandKey starts with this False, the strings Nothing and the integers zero. A
    ''' field must be set explicitly to mean anything else.
    ''' </summary>
    Public CK_BypassWait As Boolean

    ''' Very important command key section, due to constantly
    ''' changing table structure.
    ''' 
    ''Database Table Structure Related Items
    ''' Number of Records for each table
    Public CK_NumberofRecords As Integer

    ''' Size of one record of the table (enabling the allocating of buffer memory)
    Public CK_RecordSize As Integer

End Structure
