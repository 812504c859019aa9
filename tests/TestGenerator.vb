Imports DataObjects

''' <summary>
''' The main form as the program creates it, with its Protected members opened to the tests, and
''' the answering of the modal dialogs that the forms open.
''' </summary>
Public Class TestGenerator
    Inherits CodeGenerator

    'The SQL Server stand-in that check.sh starts on port 14330 with schema.sql.
    Public Const Server As String = "localhost,14330"
    Public Const DatabaseName As String = "Shop"

    'Creates the main form, closing the Purchase dialog that an unregistered copy shows.
    Public Shared Function Create() As TestGenerator
        Answer("Purchase", Sub(objPurchase) CType(objPurchase, Purchase).Cancel_Button.PerformClick())
        Dim objGenerator As New TestGenerator()
        objGenerator.Show()
        Return objGenerator
    End Function

    'Runs Action on the next form with this title that opens on this thread, from inside its modal loop.
    Public Shared Function Answer(ByVal Title As String, ByVal Action As Action(Of Form)) As Timer
        Dim objTimer As New Timer() With {.Interval = 50}
        AddHandler objTimer.Tick, Sub()
                                      For Each objForm As Form In Application.OpenForms
                                          If objForm.Text = Title AndAlso objForm.Visible Then
                                              objTimer.Stop()
                                              Action(objForm)
                                              Exit For
                                          End If
                                      Next
                                  End Sub
        objTimer.Start()
        Return objTimer
    End Function

    'Clicks the button with this text on a dialog that is not one of the program's own forms.
    Public Shared Sub ClickButton(ByVal Dialog As Form, ByVal Text As String)
        For Each objControl As Control In Dialog.Controls
            If TypeOf objControl Is Button AndAlso objControl.Text = Text Then CType(objControl, Button).PerformClick()
        Next
    End Sub

    'A control of a form, by name.
    Public Shared Function Field(ByVal Dialog As Form, ByVal Name As String) As Control
        Return Dialog.Controls.Find(Name, True)(0)
    End Function

    'A new empty folder, with its trailing separator.
    Public Shared Function NewFolder() As String
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "BeldeNorTests", Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(strFolder)
        Return strFolder
    End Function

    'A program, Folder & "recorder.sh", that writes what Command prints for its first argument to Folder & "recorded".
    Public Shared Function Recorder(ByVal Folder As String, ByVal Command As String) As String
        File.WriteAllText(Folder & "recorder.sh", "#!/bin/sh" & vbLf & Command & " > """ & Folder & "recorded.tmp""" & vbLf & "mv """ & Folder & "recorded.tmp"" """ & Folder & "recorded""" & vbLf)
        Process.Start("chmod", "+x """ & Folder & "recorder.sh""").WaitForExit()
        Return Folder & "recorder.sh"
    End Function

    'What the recorder wrote, once it has run (waiting at most 10 seconds).
    Public Shared Function Recorded(ByVal Folder As String) As String
        Dim objWait As Stopwatch = Stopwatch.StartNew()
        Do Until File.Exists(Folder & "recorded") OrElse objWait.Elapsed.TotalSeconds > 10
            Threading.Thread.Sleep(100)
        Loop
        Return File.ReadAllText(Folder & "recorded").Trim()
    End Function

    'File > Create New Project, with the wizard answered as a user would: Browse to Folder & ProjectName.cgproj, then the database.
    Public Sub CreateProject(ByVal ProjectName As String, ByVal Folder As String, Optional ByVal Database As String = DatabaseName)
        Answer("New Project Wizard", Sub(objForm)
                                         Dim objWizard As CodeGenerator_Wizard_NewProject = CType(objForm, CodeGenerator_Wizard_NewProject)
                                         Field(objWizard, "txtProjectName").Text = ProjectName
                                         objWizard.dlgCreateProject.FileName = Folder & ProjectName & ".cgproj"
                                         Answer("Select location for project file...", Sub(objDialog) ClickButton(objDialog, "Save"))
                                         CType(Field(objWizard, "cmdGetProjectFileName"), Button).PerformClick()
                                         objWizard.tcTabs.SelectedIndex = 1
                                         Field(objWizard, "txtDatabaseServer").Text = Server
                                         Field(objWizard, "txtDatabase").Text = Database
                                         Field(objWizard, "txtLogin").Text = "sa"
                                         Field(objWizard, "txtPassword").Text = "pw"
                                         objWizard.OK_Button.PerformClick()
                                     End Sub)
        Me.mnuMainMenu_File_CreateNewProject.PerformClick()
    End Sub

    'Ticks a table's Generate Code box in the tables grid as a user would.
    Public Sub TickTable(ByVal TableName As String)
        Me.tcTabs.SelectedTab = Me.tcTabs_DatabaseTables
        For Each objRow As DataGridViewRow In Me.dgridTables.Rows
            If objRow.Cells("TABLE_NAME").Value.ToString = TableName Then
                Me.dgridTables.CurrentCell = objRow.Cells("GenerateCode")
                Me.dgridTables.BeginEdit(False)
                CType(objRow.Cells("GenerateCode"), DataGridViewCheckBoxCell).EditingCellFormattedValue = True
                Me.dgridTables.EndEdit()
            End If
        Next
    End Sub

    Public Sub SaveProject()
        Me.SaveProjectFile()
    End Sub

    Public ReadOnly Property Project() As Project
        Get
            Return Me._Project
        End Get
    End Property

End Class
