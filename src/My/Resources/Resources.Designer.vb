Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("WebCheckM.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  厳密な型指定を使用してこのリソース クラスを使用し、すべての検索リソースに対し、
        '''  現在のスレッドの CurrentUICulture プロパティーをオーバーライドします。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property Add_URL() As String
            Get
                Return ResourceManager.GetString("Add_URL", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Add_Web_Page() As String
            Get
                Return ResourceManager.GetString("Add_Web_Page", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Alert() As String
            Get
                Return ResourceManager.GetString("Alert", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Alert_Method() As String
            Get
                Return ResourceManager.GetString("Alert_Method", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Alert_Test() As String
            Get
                Return ResourceManager.GetString("Alert_Test", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Already_Registered() As String
            Get
                Return ResourceManager.GetString("Already_Registered", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Back() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Back", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Cancel_Checking() As String
            Get
                Return ResourceManager.GetString("Cancel_Checking", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Check_Extract() As String
            Get
                Return ResourceManager.GetString("Check_Extract", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Check_Format() As String
            Get
                Return ResourceManager.GetString("Check_Format", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Check_Internet() As String
            Get
                Return ResourceManager.GetString("Check_Internet", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Check_Interval() As String
            Get
                Return ResourceManager.GetString("Check_Interval", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Check_Priority() As String
            Get
                Return ResourceManager.GetString("Check_Priority", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Check_Region() As String
            Get
                Return ResourceManager.GetString("Check_Region", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Check_Value() As String
            Get
                Return ResourceManager.GetString("Check_Value", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Checking() As String
            Get
                Return ResourceManager.GetString("Checking", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Clear_All() As String
            Get
                Return ResourceManager.GetString("Clear_All", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Clear_Sound() As String
            Get
                Return ResourceManager.GetString("Clear_Sound", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Comment_Line() As String
            Get
                Return ResourceManager.GetString("Comment_Line", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Connection_Error() As String
            Get
                Return ResourceManager.GetString("Connection_Error", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Copy_From_Browser() As String
            Get
                Return ResourceManager.GetString("Copy_From_Browser", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Current_Address() As String
            Get
                Return ResourceManager.GetString("Current_Address", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Custom_Sound() As String
            Get
                Return ResourceManager.GetString("Custom_Sound", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Delete() As String
            Get
                Return ResourceManager.GetString("Delete", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Delete_CheckList() As String
            Get
                Return ResourceManager.GetString("Delete_CheckList", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Delete_History() As String
            Get
                Return ResourceManager.GetString("Delete_History", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Delete_Log() As String
            Get
                Return ResourceManager.GetString("Delete_Log", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Delete_Tip() As String
            Get
                Return ResourceManager.GetString("Delete_Tip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dialog_Add() As String
            Get
                Return ResourceManager.GetString("Dialog_Add", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dialog_Cancel() As String
            Get
                Return ResourceManager.GetString("Dialog_Cancel", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dialog_No() As String
            Get
                Return ResourceManager.GetString("Dialog_No", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dialog_OK() As String
            Get
                Return ResourceManager.GetString("Dialog_OK", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dialog_Overwrite() As String
            Get
                Return ResourceManager.GetString("Dialog_Overwrite", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Dialog_Yes() As String
            Get
                Return ResourceManager.GetString("Dialog_Yes", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Edit_Comment() As String
            Get
                Return ResourceManager.GetString("Edit_Comment", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property End_WebCheckM() As String
            Get
                Return ResourceManager.GetString("End_WebCheckM", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Error_MailServer() As String
            Get
                Return ResourceManager.GetString("Error_MailServer", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Everyday() As String
            Get
                Return ResourceManager.GetString("Everyday", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Exit_WebCheckM() As String
            Get
                Return ResourceManager.GetString("Exit_WebCheckM", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Extracted() As String
            Get
                Return ResourceManager.GetString("Extracted", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Extracted_String() As String
            Get
                Return ResourceManager.GetString("Extracted_String", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property File_Ext() As String
            Get
                Return ResourceManager.GetString("File_Ext", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Find_Next() As String
            Get
                Return ResourceManager.GetString("Find_Next", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Find_Word() As String
            Get
                Return ResourceManager.GetString("Find_Word", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property First_Difference() As String
            Get
                Return ResourceManager.GetString("First_Difference", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Format_HTML() As String
            Get
                Return ResourceManager.GetString("Format_HTML", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Format_ScreenText() As String
            Get
                Return ResourceManager.GetString("Format_ScreenText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Format_TEXT() As String
            Get
                Return ResourceManager.GetString("Format_TEXT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Forward() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Forward", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Google_Site() As String
            Get
                Return ResourceManager.GetString("Google_Site", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property History_Size() As String
            Get
                Return ResourceManager.GetString("History_Size", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Input_Comment() As String
            Get
                Return ResourceManager.GetString("Input_Comment", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Last_Checked() As String
            Get
                Return ResourceManager.GetString("Last_Checked", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Latest_Version() As String
            Get
                Return ResourceManager.GetString("Latest_Version", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Log_Size() As String
            Get
                Return ResourceManager.GetString("Log_Size", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Mail() As String
            Get
                Return ResourceManager.GetString("Mail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Mail_Send_Failure() As String
            Get
                Return ResourceManager.GetString("Mail_Send_Failure", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Mail_Send_Success() As String
            Get
                Return ResourceManager.GetString("Mail_Send_Success", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Menu_Close() As String
            Get
                Return ResourceManager.GetString("Menu_Close", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Need_Registration() As String
            Get
                Return ResourceManager.GetString("Need_Registration", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Network_Unavailable() As String
            Get
                Return ResourceManager.GetString("Network_Unavailable", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property New_String() As String
            Get
                Return ResourceManager.GetString("New_String", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property New_Version() As String
            Get
                Return ResourceManager.GetString("New_Version", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Next_Check_Time() As String
            Get
                Return ResourceManager.GetString("Next_Check_Time", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property No_Address() As String
            Get
                Return ResourceManager.GetString("No_Address", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property No_Alert() As String
            Get
                Return ResourceManager.GetString("No_Alert", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property No_AlertHistory() As String
            Get
                Return ResourceManager.GetString("No_AlertHistory", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property No_Change() As String
            Get
                Return ResourceManager.GetString("No_Change", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property No_Check() As String
            Get
                Return ResourceManager.GetString("No_Check", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property No_CheckOn() As String
            Get
                Return ResourceManager.GetString("No_CheckOn", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property No_Hit() As String
            Get
                Return ResourceManager.GetString("No_Hit", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property No_Notification() As String
            Get
                Return ResourceManager.GetString("No_Notification", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property No_Old_Page_File() As String
            Get
                Return ResourceManager.GetString("No_Old_Page_File", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property No_RegExp() As String
            Get
                Return ResourceManager.GetString("No_RegExp", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property No_Region_Defined() As String
            Get
                Return ResourceManager.GetString("No_Region_Defined", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property No_Sound_File() As String
            Get
                Return ResourceManager.GetString("No_Sound_File", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property No_Update() As String
            Get
                Return ResourceManager.GetString("No_Update", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property No_Update_Selected_Webpage() As String
            Get
                Return ResourceManager.GetString("No_Update_Selected_Webpage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property No_Version_Info() As String
            Get
                Return ResourceManager.GetString("No_Version_Info", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Non() As String
            Get
                Return ResourceManager.GetString("Non", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Non_Numeric() As String
            Get
                Return ResourceManager.GetString("Non_Numeric", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Numeric_Judgement() As String
            Get
                Return ResourceManager.GetString("Numeric_Judgement", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Numeric_Only() As String
            Get
                Return ResourceManager.GetString("Numeric_Only", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Old_String() As String
            Get
                Return ResourceManager.GetString("Old_String", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Old_Webpage() As String
            Get
                Return ResourceManager.GetString("Old_Webpage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Open_Old_Webpage() As String
            Get
                Return ResourceManager.GetString("Open_Old_Webpage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Open_Register() As String
            Get
                Return ResourceManager.GetString("Open_Register", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Open_Setting_Window() As String
            Get
                Return ResourceManager.GetString("Open_Setting_Window", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Open_With_Default_WebBrowser() As String
            Get
                Return ResourceManager.GetString("Open_With_Default_WebBrowser", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Overwrite_Title() As String
            Get
                Return ResourceManager.GetString("Overwrite_Title", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Page_Not_Found() As String
            Get
                Return ResourceManager.GetString("Page_Not_Found", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Pause_Time() As String
            Get
                Return ResourceManager.GetString("Pause_Time", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Play_Sound() As String
            Get
                Return ResourceManager.GetString("Play_Sound", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Popup() As String
            Get
                Return ResourceManager.GetString("Popup", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Port_Check() As String
            Get
                Return ResourceManager.GetString("Port_Check", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Port_Uncheck() As String
            Get
                Return ResourceManager.GetString("Port_Uncheck", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Pos_Head() As String
            Get
                Return ResourceManager.GetString("Pos_Head", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Pos_Middle() As String
            Get
                Return ResourceManager.GetString("Pos_Middle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Pos_Tail() As String
            Get
                Return ResourceManager.GetString("Pos_Tail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Prev_Ini_File() As String
            Get
                Return ResourceManager.GetString("Prev_Ini_File", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Priority_Content() As String
            Get
                Return ResourceManager.GetString("Priority_Content", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Priority_Speed() As String
            Get
                Return ResourceManager.GetString("Priority_Speed", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ReadF_Title() As String
            Get
                Return ResourceManager.GetString("ReadF_Title", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Reading_File() As String
            Get
                Return ResourceManager.GetString("Reading_File", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Regist_Success() As String
            Get
                Return ResourceManager.GetString("Regist_Success", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Replace_Settings() As String
            Get
                Return ResourceManager.GetString("Replace_Settings", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Require_Sender_Address() As String
            Get
                Return ResourceManager.GetString("Require_Sender_Address", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Restart_Check() As String
            Get
                Return ResourceManager.GetString("Restart_Check", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Restore_CheckList() As String
            Get
                Return ResourceManager.GetString("Restore_CheckList", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SaveF_Title() As String
            Get
                Return ResourceManager.GetString("SaveF_Title", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Saving_File() As String
            Get
                Return ResourceManager.GetString("Saving_File", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Search_Engine() As String
            Get
                Return ResourceManager.GetString("Search_Engine", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Search_NotFound() As String
            Get
                Return ResourceManager.GetString("Search_NotFound", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Source_All() As String
            Get
                Return ResourceManager.GetString("Source_All", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Source_MauseDrag() As String
            Get
                Return ResourceManager.GetString("Source_MauseDrag", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Source_Position() As String
            Get
                Return ResourceManager.GetString("Source_Position", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Source_Region() As String
            Get
                Return ResourceManager.GetString("Source_Region", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stop_Check() As String
            Get
                Return ResourceManager.GetString("Stop_Check", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stop_Checking() As String
            Get
                Return ResourceManager.GetString("Stop_Checking", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Stop_Process() As String
            Get
                Return ResourceManager.GetString("Stop_Process", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Timeout() As String
            Get
                Return ResourceManager.GetString("Timeout", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property TimeZone_Error() As String
            Get
                Return ResourceManager.GetString("TimeZone_Error", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Trial_End() As String
            Get
                Return ResourceManager.GetString("Trial_End", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Trial_Limit() As String
            Get
                Return ResourceManager.GetString("Trial_Limit", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Undo() As String
            Get
                Return ResourceManager.GetString("Undo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Undo_Tip() As String
            Get
                Return ResourceManager.GetString("Undo_Tip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Unit_Day() As String
            Get
                Return ResourceManager.GetString("Unit_Day", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Unit_Hour() As String
            Get
                Return ResourceManager.GetString("Unit_Hour", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Unit_Minute() As String
            Get
                Return ResourceManager.GetString("Unit_Minute", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Unit_Month() As String
            Get
                Return ResourceManager.GetString("Unit_Month", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Unit_Second() As String
            Get
                Return ResourceManager.GetString("Unit_Second", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property URL_Clear() As String
            Get
                Return ResourceManager.GetString("URL_Clear", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property URL_Restore() As String
            Get
                Return ResourceManager.GetString("URL_Restore", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Use_Delete_Button() As String
            Get
                Return ResourceManager.GetString("Use_Delete_Button", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Web_Display() As String
            Get
                Return ResourceManager.GetString("Web_Display", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Web_Pages_Updated() As String
            Get
                Return ResourceManager.GetString("Web_Pages_Updated", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Web_Search() As String
            Get
                Return ResourceManager.GetString("Web_Search", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Web_Update_Alert() As String
            Get
                Return ResourceManager.GetString("Web_Update_Alert", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Wrong_Key() As String
            Get
                Return ResourceManager.GetString("Wrong_Key", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
