' Declares the class FrmTimeTotalsMdi, holding only a public string field, _DefaultBg.
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.GUI
Imports System.Timers
Imports System.Windows.Forms
Imports TELTANORSystem.GUI.GlobalDialogs
Imports TELTANORSystem.TELTANORNetBase

Public Class FrmTimeTotalsMdi
    Public _DefaultBg As String

End Class
