' Lets the user pick a folder from a tree filled on demand. When the data view loads, the business
' layer fills the top level of trFolders. Expanding a node whose only child key ends in "loading"
' asks for that folder's children, passing the node key plus a backslash. Double-clicking a real
' node stores its key and closes the form.
#Region "Imports"
Imports Infragistics.Win.UltraWinTree
Imports JalnoRen.Business
#End Region

Public Class frmSuDirectoryTree

#Region "Properties"
    ''' <summary>
    ''' Empty unless set through the property or by a double-clicked node.
    ''' </summary>
    Private _DirectoryPath As String = ""
    Public Property DirectoryPath() As String
        Get
            Return _DirectoryPath
        End Get
        Set(ByVal Value As String)
            _DirectoryPath = Value
        End Set
    End Property
#End Region

#Region "Form"
    Private Sub frmSuDirectoryTree_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(trFolders)
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        If Me.DesignMode Then Exit Sub

        Try
            FormBusy(True, "")
            CType(BusLayer, SasBusiness).GetDirectoryStructure(trFolders)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try

    End Sub

    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function

    Private Sub trFolders_AfterExpand(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinTree.NodeEventArgs) Handles trFolders.AfterExpand
        Try
            If e.TreeNode.HasNodes Then
                ' A node is fetched only when its one child is the "loading" placeholder; any
                ' other node is left as it is.
                If e.TreeNode.Nodes.Count = 1 Then
                    If e.TreeNode.Nodes(0).Key.EndsWith("loading") Then
                        CType(BusLayer, SasBusiness).GetDirectoryStructure(e.TreeNode, e.TreeNode.Key & "\")
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try
    End Sub

    Private Sub trFolders_NodeDoubleClicked(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.TreeEventArgs) Handles trFolders.NodeDoubleClicked
        Try
            ' Placeholder nodes can never become the chosen path; errors here are swallowed
            ' without logging.
            If Not e.Node.Key.EndsWith("loading") Then
                _DirectoryPath = e.Node.Key
                FormClose(False)
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
