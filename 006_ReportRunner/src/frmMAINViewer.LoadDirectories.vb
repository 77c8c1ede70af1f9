' Fills a tree node with one child per subdirectory, optionally hiding training folders, and gives
' each child an empty placeholder node. During startup it also steps toward a configured starting
' path, one step per call. A shared counter lengthens the compared prefix, a matching child is
' selected, and then either the next folder-loop step runs or the final selection is handled. It
' returns True when the directories are listed without an exception.
Imports System.IO
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.Runtime.InteropServices
Imports VB = Microsoft.VisualBasic
Imports System.Text.Encoding
Imports System.Security
Imports System.Security.Permissions
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.VisualBasic.FileIO
Imports System.Net.Mail
Imports DevComponents.Editors
Imports System.Runtime.InteropServices.Marshal
Imports System.Data.OleDb

Partial Public Class frmMAINViewer
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

#Region "Main Form-Subs"


#Region "Get Directories For the viewer"


    Friend Function LoadDirectories(ByVal parent As Node, ByVal directoryInfo As DirectoryInfo) As Boolean

        LogMessage("LoadDirectories", "-starts-", False, 1)

        Dim bl As Boolean = My.Settings.ExcludeTrainingDirectoryFromTree
        Dim bLoadInitialFolderTree As Boolean = My.Settings.LoadInitialFolderTree

        Dim bHasSubDirs As Boolean = False

        Dim strStartingDirectory As String = ""
        Dim intStartingDirectoryLength As Integer = 0

        If bViewerStartupComplete = False Then

            ' The counter is shared state that grows on each startup call, so each call compares
            ' one more character of strTreeStartingDirectory; after three calls the prefix is its
            ' first 3 characters.
            intTreeStartingDirectory += 1

            strStartingDirectory = Microsoft.VisualBasic.Strings.Left(strTreeStartingDirectory, intTreeStartingDirectory)

        End If


        Dim nodeFound As Node = Nothing

        Try

            For Each subDirectoryInfo In directoryInfo.GetDirectories()

                ' A folder is kept when exclusion is off, when its uppercased full path lacks
                ' "\_TRAINING", or when bShowAllDirectories overrides the filter.
                If bl = False Or (bl = True And (InStr(UCase(subDirectoryInfo.FullName), "\_TRAINING") = 0)) Or Me.bShowAllDirectories = True Then

                    Dim node As Node = New Node()

                    'SET THE TAG TO BE THE DIRECTORY INFO
                    node.Tag = subDirectoryInfo

                    'Each node will now hold the name of the directory so display that 
                    node.Text = subDirectoryInfo.Name


                    ' This only logs and does not affect which nodes are added.
                    If Microsoft.VisualBasic.Strings.Left(strHighPath, intTreeStartingDirectory) = strStartingDirectory Then

                        If UCase(Microsoft.VisualBasic.Strings.Left(strHighPath, intTreeStartingDirectory)) = UCase(Microsoft.VisualBasic.Strings.Left(subDirectoryInfo.FullName, intTreeStartingDirectory)) Then

                            LogMessage(strLogComponent, "Directory Loaded :" & subDirectoryInfo.FullName, False, 1)

                        End If

                    End If


                    ' The empty branch means a child becomes nodeFound only when a prefix exists
                    ' and either its uppercased name contains the prefix or bLoadInitialFolderTree
                    ' is False; if several children match, the last one wins.
                    If strStartingDirectory = "" Or (InStr(UCase(node.Text), strStartingDirectory) = 0 And bLoadInitialFolderTree = True) Then

                    Else

                        nodeFound = node
                    End If

                    ' The empty child gives the node something to expand before its real
                    ' subfolders are added.
                    node.Nodes.Add(New Node())
                    parent.Nodes.Add(node)

                End If

            Next

            parent.ExpandAll()

            If Not nodeFound Is Nothing Then
                Me.treeFiles.SetFocus()
                Me.treeFiles.SelectedNode = nodeFound

                ' Until the counter reaches intTreeStartingDirectoriesCount, another loop step
                ' runs; after that the found node becomes the final selection.
                If intTreeStartingDirectory < intTreeStartingDirectoriesCount Then

                    handle_treeview_populate_directory_tree_folder_loop()

                Else


                    myFinalSelectedNode = nodeFound
                    HandleFinalNodeSelect()

                End If

            End If

            bHasSubDirs = True


        Catch ex As Exception

            ' On any failure, such as GetDirectories being refused access, the error is logged and
            ' False is returned; nodes added before the failure stay in the tree.
            LogMessage(strLogComponent, "LoadDirectories :Error->" & ex.Message, True, 3)

            bHasSubDirs = False

        Finally


        End Try

        LogMessage("LoadDirectories", "-complete-", False, 1)

        Return bHasSubDirs

    End Function

#End Region

#End Region

End Class
