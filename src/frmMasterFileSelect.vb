Option Strict On
Option Explicit On

Imports TELTANORSystem.TELTANORNetBase.BaseException
Imports TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.QSSNETBase.DbConnectionManager
Imports System.Windows.Forms.Screen
Imports TELTANORSystem.TELTANORNetBase.TransactionsManager

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMasterFileSelect
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base class still releases the window handle even if
        ' disposing the component container throws.
        Try
            ' The container is only disposed on an explicit Dispose call, not during finalization,
            ' and it can be Nothing when the designer created no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Shadows hides any inherited member named ReturnData, so handlers attached through a base
    ''' Form reference never receive this event.
    ''' </summary>
    Public Shadows Event ReturnData As ReturnDataEventHandler

    ''' <summary>
    ''' As with ReturnData, Shadows means only code holding this form's own type can handle
    ''' SetupData.
    ''' </summary>
    Public Shadows Event SetupData As SetupDataEventHandler

    Private _itemCount As Integer
    'these 2 used to indicate which property entered
    Private strCallingForm As String
    ''' <summary>
    ''' Shared, so one value is common to every open instance of this window; opening a second
    ''' selection window changes it for the first.
    ''' </summary>
    Private Shared strMFType As String
    Private booUseOnlyExistingCodes As Boolean
    ''the following should be added for the startup form 
    Private _SSManager As TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager
    ''file that corresponds to the command line calling form 
    Private Shared _masterfilesReceived As Boolean

    'variables added for XDSHandling
    Private booReqPayType As Boolean
    Private booReqPayCode As Boolean
    Private booReqPaySched As Boolean
    Private booReqDedProfile As Boolean
    Private booReqRetSystem As Boolean
    Private booReqClass As Boolean
    Private booReqVolDed As Boolean
    ''' <summary>
    ''' Shared socket, so all instances of this window use the same search connection and whatever
    ''' state it holds.
    ''' </summary>
    Private Shared _SearchSocket As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy
    ''' <summary>
    ''' Shared busy flag, so a search running in one window also reads as busy in every other
    ''' instance.
    ''' </summary>
    Private Shared _IsProcessing As Boolean

    ''' <summary>
    ''' Nothing until a table is loaded, so code reading it must not assume rows exist.
    ''' </summary>
    Private _currDataTable As DataTable

    #Region "Enums"


    #End Region

    #Region "Declarations"

    Private _CodeColumnName As String
    Private _DescColumnName As String
    Private _DescByCodeColumnName As String
    Private _DescByNameColumnName As String

    #End Region

End Class
