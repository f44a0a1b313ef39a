' Stand-in for the maker's TELTANORSystem framework: the framework's older namespace names (QSSSystem.QSSNetBase, TELTANORSystem.QSSNETBase) that some program files still use.
Namespace QSSSystem.QSSNetBase

    Public Class QSSXDSProxy
        Inherits TELTANORSystem.TELTANORNetBase.QSSXDSProxy
    End Class

    Public Interface IXDSCallBack
        Inherits TELTANORSystem.TELTANORNetBase.IXDSCallBack
    End Interface

    Public Class QSSGlobal
        Public Shared Sub RegisterXDSCallBack(ByVal callBack As TELTANORSystem.TELTANORNetBase.IXDSCallBack)
            TELTANORSystem.TELTANORNetBase.TELTANORGlobal.RegisterXDSCallBack(callBack)
        End Sub
    End Class

    Public Class QSSStartup
        Inherits TELTANORSystem.TELTANORNetBase.TELTANORStartup
    End Class

    Public Class QSSClass
        Public Shared ReadOnly Property UserName As String
            Get
                Return TELTANORSystem.TELTANORNetBase.TELTANORClass.UserName
            End Get
        End Property
    End Class

End Namespace

Namespace TELTANORSystem.QSSNETBase

    Public Class TELTANORGlobal
        Public Shared Function GetTELTANORIcon(ByVal name As String) As Icon
            Return TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon(name)
        End Function
    End Class

End Namespace
