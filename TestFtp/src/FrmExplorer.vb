''' <summary>
''' Closes the dialog after storing a path in FileName. OK takes the focused list item's Path
''' column, or else the folder selected in the tree, while Cancel empties GloBals.FileName.
''' Selections rejected by the OK checks close the dialog and leave FileName as it was.
''' </summary>
Public Class FrmExplorer

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If expLV.SelectedItems.Count > 0 Then
            ' The Type column text is compared case-insensitively, so a System Folder item is
            ' never recorded.
            If expLV.FocusedItem.SubItems(1).Text.ToUpper = "SYSTEM FOLDER" Then
                Me.Close()
            Else
                ' Index 5 is the Path column, the sixth column added in the designer, so
                ' reordering the designer columns changes what is read here.
                FileName = expLV.FocusedItem.SubItems(5).Text
                Me.Close()
            End If

        Else
            If ExpTree1.SelectedItem.IsNetworkDrive Then

            ElseIf ExpTree1.SelectedItem.IsSystem Then

            ElseIf Not ExpTree1.SelectedItem.DisplayName.ToUpper = "DESKTOP" Then
                If ExpTree1.SelectedItem.DisplayName.ToUpper = "MY COMPUTER" OrElse ExpTree1.SelectedItem.DisplayName.ToUpper = "RECYCLE BIN" Then

                Else
                    ' Only real directories are stored, so virtual tree nodes leave FileName
                    ' unchanged.
                    If System.IO.Directory.Exists(ExpTree1.SelectedItem.Path) Then
                        FileName = ExpTree1.SelectedItem.Path
                    End If
                End If
            Else
                ' Desktop is mapped to its file-system directory.
                FileName = ExplorerControls.CShItem.DesktopDirectoryPath

            End If

            Me.Close()
        End If


    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        GloBals.FileName = ""
        Me.Close()
    End Sub

    Private Sub FrmExplorer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If My.Computer.Info.OSVersion.StartsWith("6") Then
            Try


            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub ExpCombo1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ExpTree1_StartUpDirectoryChanged(ByVal newVal As ExplorerControls.ExpTree.StartDir) Handles ExpTree1.StartUpDirectoryChanged

    End Sub

    Private Sub ExpList1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
