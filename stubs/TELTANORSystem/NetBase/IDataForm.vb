' Stand-in for the maker's TELTANORSystem framework: the interfaces of the program's data-entry forms.
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Namespace TELTANORSystem.TELTANORNetBase

    ''' <summary>A form that shows and edits one data object (e.g. an employee's record).</summary>
    Public Interface IDataForm
        Event DataFormClosed(ByVal sender As IDataForm, ByVal data As Object, ByVal header As String)
        Event DataFormShown(ByVal sender As IDataForm, ByVal data As Object, ByVal header As String)
        Event DataObjectChanged(ByVal sender As IDataForm, ByVal data As Object)

        Property Mode() As DATA_FORM_MODE
        Property ID() As String
        Property Header() As String
        Property HatchColor() As Color
        Property CurrentDataObject() As Object
        ReadOnly Property IsDirty() As Boolean
        ReadOnly Property CloseCancelled() As Boolean
        ReadOnly Property otherObsjDD() As ToolStripDropDownButton
        ReadOnly Property switchToTSM() As ToolStripMenuItem

        Sub CloseForm(ByVal caller As Object)
        Sub ShowForm(ByVal caller As Object)
        Sub DisplayData()
        Sub DisplayData(ByVal data As Object)
        Sub GetData(ByVal data As Object)
        Sub ValidateData(ByVal data As Object)
        Sub SaveData(ByVal data As Object)
        Sub DeleteData(ByVal data As Object)
        Sub ResetDirtyFlag()
    End Interface

    ''' <summary>A form that shows the current employee's status in a status-strip label.</summary>
    Public Interface IEmployeeStatusContainer
        ReadOnly Property EmployeeStatusStripLabel() As ToolStripStatusLabel
        Property WillListenForChanges() As Boolean
    End Interface

End Namespace
