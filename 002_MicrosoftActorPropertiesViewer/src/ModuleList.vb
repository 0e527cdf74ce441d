' Builds a module browser from the subfolders of a MODULES folder beside the executable, reading
' each folder's desc.txt as "Key: Value" lines into one list row. Each row's Tag keeps the module
' folder and its Location value, and double-clicking a row uses them to pick a launch path: an
' "internal:" name opens a form of the MDI parent, a .vbs file runs under cscript with its output
' read as commands, and any other file is shell-executed. SPEAK output from a script becomes a
' Speak line in the script of the Actor_Toolkit MDI parent.
Imports System.IO
Imports System.Windows.Forms

Public Class ModuleList
    Inherits Form

    Private ModuleImageList As New ImageList()

    ''' <summary>
    ''' Carried in each row's Tag so the double-click handler can resolve Location relative to the
    ''' module folder.
    ''' </summary>
    Private Class ModuleInfo
        Public Property Folder As String
        Public Property Location As String
    End Class

    Private Sub ModuleList_Load(sender As Object, e As EventArgs) _
        Handles MyBase.Load

        SetupListView()
        LoadModules()
    End Sub

    Private Sub SetupListView()
        ' Clear also removes existing columns, so calling this again does not duplicate them.
        ListView1.Clear()

        ListView1.View = View.Details
        ListView1.FullRowSelect = True
        ListView1.GridLines = True
        ListView1.MultiSelect = False

        ' Column order must match the SubItems order in LoadModules, where the Name is the item
        ' text and Developer through Website follow as sub-items.
        ListView1.Columns.Add("Name", 220)
        ListView1.Columns.Add("Developer", 100)
        ListView1.Columns.Add("Version", 70)
        ListView1.Columns.Add("License", 180)
        ListView1.Columns.Add("Description", 350)
        ListView1.Columns.Add("Website", 180)

        ModuleImageList.ImageSize = New Size(32, 32)
        ModuleImageList.ColorDepth = ColorDepth.Depth32Bit
        ' Assigning a 32x32 list as SmallImageList makes the detail rows tall enough for the
        ' icons.
        ListView1.SmallImageList = ModuleImageList
    End Sub

    Private Sub LoadModules()
        ListView1.Items.Clear()
        ModuleImageList.Images.Clear()

        Dim modulesRoot As String =
            Path.Combine(Application.StartupPath, "MODULES")

        ' On first run the folder is created and the list stays empty, since a new folder has no
        ' modules.
        If Not Directory.Exists(modulesRoot) Then
            Directory.CreateDirectory(modulesRoot)
            Exit Sub
        End If

        For Each subFolder As String In Directory.GetDirectories(modulesRoot)
            Dim descPath As String = Path.Combine(subFolder, "desc.txt")

            ' Folders without desc.txt are not modules and are skipped silently.
            If Not File.Exists(descPath) Then
                Continue For
            End If

            Dim info As Dictionary(Of String, String) =
                ReadModuleDescription(descPath)

            Dim moduleName As String = GetValue(info, "Name")
            Dim developer As String = GetValue(info, "Developer")
            Dim description As String = GetValue(info, "Description")
            Dim version As String = GetValue(info, "Version")
            Dim license As String = GetValue(info, "License")
            Dim website As String = GetValue(info, "Website")
            Dim iconName As String = GetValue(info, "Icon")
            Dim launchLocation As String = GetValue(info, "Location")

            Dim imageKey As String = ""

            If iconName <> "" Then
                Dim iconPath As String = Path.Combine(subFolder, iconName)

                If File.Exists(iconPath) Then
                    Try
                        ' The full subfolder path is the image key, so icons from different
                        ' modules cannot share a key.
                        imageKey = subFolder

                        ' The clone is added and the original disposed because Image.FromFile
                        ' keeps the file locked until its image is disposed.
                        Using bmp As Image = Image.FromFile(iconPath)
                            ModuleImageList.Images.Add(imageKey, CType(bmp.Clone(), Image))
                        End Using
                    Catch
                        ' If the icon cannot be read or added, the row is still shown, just
                        ' without an icon.
                        imageKey = ""
                    End Try
                End If
            End If

            ' A missing or blank Name falls back to the folder name, so every row has visible
            ' text.
            If String.IsNullOrWhiteSpace(moduleName) Then
                moduleName = Path.GetFileName(subFolder)
            End If

            Dim item As New ListViewItem(moduleName)

            If imageKey <> "" Then
                item.ImageKey = imageKey
            End If

            item.SubItems.Add(developer)
            item.SubItems.Add(version)
            item.SubItems.Add(license)
            item.SubItems.Add(description)
            item.SubItems.Add(website)

            ' Store useful paths on the item.
            item.Tag = New ModuleInfo With {
                .Folder = subFolder,
                .Location = launchLocation
            }

            ListView1.Items.Add(item)
        Next
    End Sub

    Private Function ReadModuleDescription(descPath As String) _
        As Dictionary(Of String, String)

        ' Keys match without regard to case, so "name:" and "NAME:" both fill the Name column.
        Dim result As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        For Each line As String In File.ReadAllLines(descPath)

            If String.IsNullOrWhiteSpace(line) Then
                Continue For
            End If

            Dim separatorIndex As Integer = line.IndexOf(":"c)

            ' Lines with no colon (-1) or a colon as the first character (0, an empty key) are
            ' ignored.
            If separatorIndex <= 0 Then
                Continue For
            End If

            ' Only the first colon splits, so "Location: sub:dir" gives key "Location" and value
            ' "sub:dir".
            Dim key As String = line.Substring(0, separatorIndex).Trim()
            Dim value As String = line.Substring(separatorIndex + 1).Trim()

            ' When a key repeats, the first occurrence wins and later ones are dropped.
            If Not result.ContainsKey(key) Then
                result.Add(key, value)
            End If
        Next

        Return result
    End Function

    ''' <summary>
    ''' Returns "" for a missing key, so callers never get Nothing; the Trim on Location in the
    ''' double-click handler relies on this.
    ''' </summary>
    Private Function GetValue(info As Dictionary(Of String, String), key As String) As String
        If info.ContainsKey(key) Then
            Return info(key)
        End If

        Return ""
    End Function

    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) _
        Handles ListView1.DoubleClick

        If ListView1.SelectedItems.Count = 0 Then Exit Sub

        ' TryCast gives Nothing instead of throwing when a row's Tag is not a ModuleInfo.
        Dim selectedInfo As ModuleInfo = TryCast(ListView1.SelectedItems(0).Tag, ModuleInfo)

        If selectedInfo Is Nothing Then
            MessageBox.Show(
                "Module information could not be read.",
                "Module Error",
                MessageBoxButtons.OK,
                MessageBoxIcon.Error
            )
            Exit Sub
        End If

        Dim moduleFolder As String = selectedInfo.Folder
        Dim moduleLocation As String = selectedInfo.Location.Trim()

        If String.IsNullOrWhiteSpace(moduleLocation) Then
            MessageBox.Show(
                "This module does not have a launch location defined.",
                "No Location",
                MessageBoxButtons.OK,
                MessageBoxIcon.Information
            )
            Exit Sub
        End If

        ' Kind of GUI output for internal utilities
        If moduleLocation.StartsWith("internal:", StringComparison.OrdinalIgnoreCase) Then
            ' Internal names are checked before any file lookup, since they do not name a file.
            LaunchInternalModule(moduleLocation)
            Exit Sub
        End If

        ' Path.Combine returns the second argument unchanged when it is rooted, so an absolute
        ' Location ignores the module folder.
        Dim locationPath As String = Path.Combine(moduleFolder, moduleLocation)

        If Not File.Exists(locationPath) Then
            MessageBox.Show(
                "The module launcher could not be found:" & Environment.NewLine & locationPath,
                "Module Missing",
                MessageBoxButtons.OK,
                MessageBoxIcon.Error
            )
            Exit Sub
        End If

        Dim extension As String = Path.GetExtension(locationPath).ToLowerInvariant()

        ' Standard protocol for scripted output
        If extension = ".vbs" Then
            RunVbsModule(locationPath)
            Exit Sub
        End If

        Try
            Dim startInfo As New ProcessStartInfo()
            startInfo.FileName = locationPath
            startInfo.WorkingDirectory = moduleFolder
            ' Shell execution lets non-executable files open with their associated program, with
            ' the module folder as working directory.
            startInfo.UseShellExecute = True

            Process.Start(startInfo)
        Catch ex As Exception
            MessageBox.Show(
                "Failed to launch module:" & Environment.NewLine & ex.Message,
                "Launch Error",
                MessageBoxButtons.OK,
                MessageBoxIcon.Error
            )
        End Try
    End Sub

    Private Sub RunVbsModule(vbsPath As String)
        Try
            Dim startInfo As New ProcessStartInfo()

            startInfo.FileName = "cscript.exe"
            ' //Nologo suppresses the cscript banner so that only the script's own lines are
            ' parsed as commands; the path is quoted in case it contains spaces.
            startInfo.Arguments = "//Nologo """ & vbsPath & """"
            startInfo.WorkingDirectory = Path.GetDirectoryName(vbsPath)
            startInfo.UseShellExecute = False
            startInfo.RedirectStandardOutput = True
            startInfo.RedirectStandardError = True
            startInfo.CreateNoWindow = True

            Dim proc As Process = Process.Start(startInfo)

            ' Output is read to the end before WaitForExit, because waiting first could stall the
            ' script once a redirected pipe buffer fills. Errors are read meanwhile for the same reason.
            Dim errorsRead = proc.StandardError.ReadToEndAsync()
            Dim output As String = proc.StandardOutput.ReadToEnd()
            ' Result blocks until the error stream has been read to the end.
            Dim errors As String = errorsRead.Result

            proc.WaitForExit()
            proc.Dispose()

            ' Any text on the error stream cancels handling of all output, even lines that printed
            ' before the error.
            If Not String.IsNullOrWhiteSpace(errors) Then
                MessageBox.Show(errors, "Module Error")
                Exit Sub
            End If

            Dim lines() As String =
                output.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)

            For Each line As String In lines
                HandleModuleOutput(line.Trim())
            Next
        Catch ex As Exception
            MessageBox.Show(
                "Failed to run VBS module:" & Environment.NewLine & ex.Message
            )
        End Try
    End Sub

    Private Sub HandleModuleOutput(line As String)
        If line.StartsWith("SPEAK ", StringComparison.OrdinalIgnoreCase) Then
            ' Six characters is the length of "SPEAK " including its space.
            Dim speechText As String = line.Substring(6).Trim()

            If speechText.StartsWith("""") AndAlso speechText.EndsWith("""") Then
                ' Surrounding quotes are stripped and doubled quotes unescaped, so SPEAK "Say
                ' ""hi""" yields Say "hi", which is escaped again when the Speak line is built.
                speechText = speechText.Substring(1, speechText.Length - 2)
            End If

            speechText = speechText.Replace("""""", """")

            Dim toolkit As Actor_Toolkit = TryCast(MdiParent, Actor_Toolkit)

            Dim currentAgentScriptName As String = "Agent_AGENT"
            If toolkit IsNot Nothing Then
                currentAgentScriptName = toolkit.GetSelectedAgentScriptName()
            End If

            Dim scriptLine As String =
                currentAgentScriptName & ".Speak(" & """" & speechText.Replace("""", """""") & """" & ")"

            If toolkit IsNot Nothing Then
                ' The Speak line is added only when the MDI parent is an Actor_Toolkit; otherwise
                ' the command is consumed with no effect.
                toolkit.AddLineToScript(scriptLine)
            End If

            Exit Sub
        End If

        MessageBox.Show(
            "Unknown module command:" & Environment.NewLine & line
        )
    End Sub

    Private Sub LaunchInternalModule(internalLocation As String)
        Dim toolkit As Actor_Toolkit = TryCast(MdiParent, Actor_Toolkit)

        If toolkit Is Nothing Then
            MessageBox.Show(
                "Could not find Actor Toolkit MDI parent.",
                "Module Error",
                MessageBoxButtons.OK,
                MessageBoxIcon.Error
            )
            Exit Sub
        End If

        ' Lower-casing makes the match case-insensitive, like the "internal:" prefix test in the
        ' double-click handler.
        Select Case internalLocation.ToLowerInvariant()
            Case "internal:youtube-to-wav"
                toolkit.OpenChildForm(Of SpeakWavAgent)()
            Case "internal:decompiler"
                toolkit.LaunchDecompilerModule()
            Case Else
                MessageBox.Show(
                    "Unknown internal module: " & internalLocation,
                    "Module Error",
                    MessageBoxButtons.OK,
                    MessageBoxIcon.Error
                )
        End Select
    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles ListView1.SelectedIndexChanged

    End Sub
End Class
