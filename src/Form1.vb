Imports System.IO

Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Shared Sub Main()
        System.Windows.Forms.Application.Run(New FORM1)
    End Sub

Public Sub New()
    MyBase.New()

    'This call is required by the Win Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call

End Sub

    Private Sub CANCEL2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CANCEL2.Click
        System.Windows.Forms.Application.Exit()
    End Sub
    ''' <summary>
    ''' Runs whenever CANCEL2's text changes: it may launch COMET.EXE from the command line, then
    ''' refills ListBox2 from COMET.INI.
    ''' </summary>
    Private Sub CANCEL2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CANCEL2.TextChanged
        DIM STR,fullpath,args,PATH2,command,MATERIALNAME,item,itemu,itemu2,itemu3,itemu4,PATH,PNAME As string
        dim sizeofprog,SIZE,LENGHT as integer

'read command line
            ListBox2.Items.Clear() 
            dim intCmdArgs as integer
            dim strCommandLine as string
            dim strCmdArgs as string
            dim param as string
            dim CRFlag as string
            dim COMP as string
            strCommandLine = environment.CommandLine
            strCommandLine = UCase(strCommandLine) 
            LENGHT = LEN(strCommandLine) 
            ' IndexOf gives -1 when " /" is absent, so Index is 0 and nothing is launched;
            ' otherwise Index is the 1-based position of the space, e.g. "APP.EXE /PN=AB" gives 8.
            Dim Index As int32 = strCommandLine.IndexOf(" /")+1 

            fullpath=system.windows.forms.application.startuppath+"\COMET.EXE "
             if Index>0 then
            ' Passes on at most 12 characters starting at the slash, so longer switches are cut
            ' off.
            args = Mid(strCommandLine, index+1, 12) + " /HIde" 
            fullpath=trim(fullpath)+" "+ args    
            ' Shell starts the child in the current directory, so this makes it the application
            ' folder.
            Environment.CurrentDirectory = Application.StartupPath
            dim ret as int32
            ret=Shell(fullpath, AppWinStyle.NormalFocus)
           
            end if

          'open comet.ini
            fullpath = system.windows.forms.application.startuppath
            PATH=fullpath+"\COMET.INI"
            ' File.OpenText throws if COMET.INI is missing from the application folder.
            Dim SR As StreamReader = File.OpenText(PATH)

    'read comet.ini

            do while sr.Peek() >= 0
            item=sr.readline()
            System.Console.WriteLine(item)
            item=UCase(item)
            item=Trim(item)
            sizeofprog=sizeofprog+1
            dim ITEMNUM as int32
            ITEMNUM=LEN(item)
            dim NAMEPROG as string
            ' Lines are upper-cased and trimmed first, so "name" or indented entries also match.
            NAMEPROG=Mid(item,1,4)
            NAMEPROG=Trim(NAMEPROG)
    'program name is found 
            IF NAMEPROG="NAME" THEN
            Dim NAMEPROG2,NAMEPROG3 as string
            ' Takes characters 5 to 14 and strips semicolons from the ends; Mid from 2 then drops
            ' the separator, e.g. "NAME=PROG1;" gives "PROG1", at most 8 characters.
            NAMEPROG2=mid(item,5,10)
            NAMEPROG2=trim(NAMEPROG2)
            NAMEPROG3=NAMEPROG2.Trim(new char() {";"c})
            NAMEPROG3=TRIM(NAMEPROG3)
            PNAME=MID(NAMEPROG3,2,8) 
            pname=TRIM(PNAME)

            ' sizeofprog counts lines, so names found in the first 20 lines are not listed.
            if sizeofprog>20 then
            ListBox2.Items.Add(pname)
            end if
            end if
            
            loop

            ' Closes the reader only after the whole file has been read.
            sr.close
           
             'end of comet.ini


    end sub

    'execute program listed on comet.ini
    Private Sub ListBox2_DOUBLE(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox2.DoubleClick
        Dim fullpath, pname As String
        Dim starts As Object

        '    'run comet
        fullpath = system.windows.forms.application.startuppath + "\COMET.EXE "
        ' With no item selected there is no program to run, so nothing is started.
        pname = ListBox2.SelectedItem
        If pname Is Nothing Then Exit Sub
        ' Builds a command line such as "COMET.EXE /HIDE /PN=PROG1".
        fullpath = Trim(fullpath) + " " + "/HIDE" + " " + "/PN=" + pname 'ADD STRING
        Environment.CurrentDirectory = Application.StartupPath
        Dim ret As Int32
        ret = Shell(fullpath, AppWinStyle.NormalFocus)


    ' Exits this launcher straight after starting COMET.EXE.
    Application.Exit()
    End Sub
End Class
