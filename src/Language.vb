Namespace RDS_Shadow
''' <summary>
''' Holds the interface texts and process-wide values. LoadLang fills the texts; for any code other
''' than "RU" or "EN" every text field stays Nothing.
''' </summary>
Module Language
    Friend MSG_AppInTray As String
    Friend MSG_AppIsLoad As String
    Friend MSG_AppIsClose As String

    Friend MSG_RDPShadowingStatus1 As String
    Friend MSG_RDPShadowingStatus2 As String
    Friend MSG_RDPShadowingStatus3 As String
    Friend MSG_RDPShadowingStatus4 As String
    Friend MSG_RDPShadowingStatus5 As String
    Friend MSG_RDPShadowingStatus6 As String
    Friend MSG_RDPShadowingStatus7 As String

    ''' <summary>
    ''' One declaration covers all six headers, and in VB.NET the trailing As String applies to
    ''' every name in the list, so each one is a String. Both branches of LoadLang assign all six.
    ''' </summary>
    Friend DGV_Name_Col0, DGV_Name_Col1, DGV_Name_Col2, DGV_Name_Col3, DGV_Name_Col4, DGV_Name_Col5 As String
    ''' <summary>
    ''' This is the session id of the running process, kept as a string so it compares directly with
    ''' data(0) of each UserData row, which is also SessionId.ToString.
    ''' </summary>
    Friend ReadOnly MyActiveUserID As String = Process.GetCurrentProcess().SessionId.ToString()
    ''' <summary>
    ''' Environment.UserName is read once, when the module is first used. LoadLang copies it into
    ''' MSG_frmSendMessage, so the sender shown is the account running this process, not the
    ''' selected user.
    ''' </summary>
    Friend ReadOnly MyLOGIN As String = Environment.UserName
    ''' <summary>
    ''' Evaluated once when the module is first used, like the other ReadOnly fields here.
    ''' </summary>
    Friend ReadOnly appName As String = Reflection.Assembly.GetExecutingAssembly.GetName.Name
    ''' <summary>
    ''' Application.ExecutablePath is the full path of the running executable, including the file
    ''' name, not only its folder.
    ''' </summary>
    Friend ReadOnly appPath As String = Application.ExecutablePath
    ''' <summary>
    ''' OS starts as the string "0". Nothing in this module assigns it again.
    ''' </summary>
    Friend OS As String = "0"
    ''' <summary>
    ''' The two branches build this field from MyLOGIN and the clock. Unlike the other texts, it is
    ''' not a fixed literal.
    ''' </summary>
    Friend MSG_frmSendMessage As String
    Friend MSG_LogOFFSelectedUsersMSG As String
    Friend MSG_LogOFFSelectedUsersCAP As String
    Friend MSG_UserIsNotConnected As String
    ''' <summary>
    ''' IsControl starts as True. As a module field it is one shared, writable value for the whole
    ''' process, and LoadLang does not touch it.
    ''' </summary>
    Friend IsControl As Boolean = True

    ''' <summary>
    ''' Each info label ends with ": ", so a value can be appended directly after it without adding
    ''' a separator.
    ''' </summary>
    Friend FRM_INFO_Text1 As String
    Friend FRM_INFO_Text2 As String
    Friend FRM_INFO_Text3 As String
    Friend FRM_INFO_Text4 As String
    Friend FRM_INFO_Text5 As String

    Friend FRM_INFO_Button As String

    ''' <summary>
    ''' The RU text ends in "[ " and the EN text ends in "[". In both cases the bracket is left open
    ''' for whatever follows it.
    ''' </summary>
    Friend frmConnOptions_Name As String
    Friend frmConnOptions_checkbox1_text As String
    Friend frmConnOptions_checkbox2_text As String
    Friend frmConnOptions_Button1_text As String
    Friend frmConnOptions_Button2_text As String

    Friend frmSendMessage_Header1 As String
    Friend frmSendMessage_Header2 As String
    Friend frmSendMessage_Header3 As String
    Friend frmSendMessage_Button_Cancel As String
    Friend frmSendMessage_Button_Send As String
    Friend frmSendMessage_MSG_Text As String
    Friend frmSendMessage_MSG_CAP As String

    ''' <summary>
    ''' As with the column headers, each name in these lists is a String.
    ''' </summary>
    Friend frmReboot_Label1, frmReboot_Label2, frmReboot_Label3 As String
    Friend frmReboot_Button1, frmReboot_Button2 As String

    Friend frmRestartMSG_label1 As String
    Friend frmRestartMSG_Button1, frmRestartMSG_Button2 As String

    ''' <summary>
    ''' Accepts only "RU" or "EN", and the comparison is case-sensitive. The EN branch reaches
    ''' nested menu items by position, so the designer's menu order and item counts must match the
    ''' indexes used here.
    ''' </summary>
    Friend Sub LoadLang(lng As String)
        ' There is no Case Else, so an unmatched code returns at once and changes nothing. Both
        ' branches assign the same set of text fields, so switching between RU and EN replaces
        ' every text. The menus differ, though: RU renames only the three top-level items.
        Select Case lng
            Case "RU"

                ''''ContextMenu'''''
                With Form1.ContextMenuStrip1
                    ' Items.Add(text) returns the new ToolStripItem, so .Name is set in the same
                    ' statement. The names "1" to "3" are the same in both branches; only the
                    ' visible text differs. Add appends and nothing clears the strip first, so
                    ' every call adds three more entries.
                    .Items.Add("Подключить").Name = "1"
                    .Items.Add("Отправить сообщение").Name = "2"
                    .Items.Add("Завершить сеанс").Name = "3"
                End With

                ''''MenuStrip1'''''
                With Form1.MenuStrip1
                    ' Indexes 0 to 2 must exist in MenuStrip1, or Items(n) throws
                    ' ArgumentOutOfRangeException. In this branch nested submenu items keep
                    ' whatever text they already had.
                    .Items(0).Text = "Параметры"
                    .Items(1).Text = "Вид"
                    .Items(2).Text = "Информация о системе"

                End With

                ' vbCrLf splits each text into a header line and a status line, so anything that
                ' shows it must allow two lines.
                MSG_AppIsLoad = "RDS Shadow" & vbCrLf & "получение параметров..."
                MSG_AppIsClose = "RDS Shadow" & vbCrLf & "сохранение параметров..."
                MSG_AppInTray = "Программа свёрнута в трей и приостановлена. Кликните по иконке, чтоб возобновить работу"
                ' Statuses 1 to 5 are fixed literals. Which number is shown is decided outside
                ' this module.
                MSG_RDPShadowingStatus1 = "Теневое управление пользователями выключено!"
                MSG_RDPShadowingStatus2 = "Включён полный контроль с разрешения пользователя"
                MSG_RDPShadowingStatus3 = "Включён полный контроль без разрешения пользователя"
                MSG_RDPShadowingStatus4 = "Включёно наблюдение за сеансом с разрешением пользователя"
                MSG_RDPShadowingStatus5 = "Включёно наблюдение за сеансом без разрешения пользователя"
                ' OSFullName is read when LoadLang runs, so this text does not follow later
                ' changes.
                MSG_RDPShadowingStatus6 = "Ваша ОС [" & My.Computer.Info.OSFullName & "] не поддерживает теневое управление сеансами!"
                ' Like status 6, this text embeds the OS name read during this call.
                MSG_RDPShadowingStatus7 = "Ваша ОС [" & My.Computer.Info.OSFullName & "] может не поддерживать теневое управление сеансами!"
                ' Header N names data(N+1) of a UserData row: user, IP, client, state, logon time,
                ' last input.
                DGV_Name_Col0 = "Пользователь"
                DGV_Name_Col1 = "IP"
                DGV_Name_Col2 = "Клиент"
                DGV_Name_Col3 = "Состояние"
                DGV_Name_Col4 = "Залогинился"
                DGV_Name_Col5 = "Активность"
                ' Now is formatted when LoadLang runs, so the stamp shows the load time, not the
                ' send time. The month name comes from the current culture, e.g. "05-March 14:07".
                MSG_frmSendMessage = "Сообщение от " & MyLOGIN & " " & Format(Now, "dd-MMMM HH:mm")
                ' The message and the caption form one pair for the log-off confirmation. The two
                ' fields are always set together.
                MSG_LogOFFSelectedUsersMSG = "Отключить выбранные сессии?"
                MSG_LogOFFSelectedUsersCAP = "Отключение пользователей"
                MSG_UserIsNotConnected = "Пользователь не подключён к сеансу!"

                ' The five info labels run in the order name, OS, version, platform, memory. Each
                ' gets a value appended after its trailing ": ".
                FRM_INFO_Text1 = "Имя компьютера: "
                FRM_INFO_Text2 = "Установленная ОС: "
                FRM_INFO_Text3 = "Версия ОС: "
                FRM_INFO_Text4 = "Платформа: "
                FRM_INFO_Text5 = "Физическая память: "

                FRM_INFO_Button = "Закрыть"

                ' The five connection-dialog texts are the title prefix, two checkbox labels, and
                ' the confirm and cancel buttons.
                frmConnOptions_Name = "Подключение к [ "
                frmConnOptions_checkbox1_text = "Включить управление сеансом"
                frmConnOptions_checkbox2_text = "Без подтверждения пользователя"
                frmConnOptions_Button1_text = "Подключить"
                frmConnOptions_Button2_text = "Отменить"

                ' The three headers label the form, the title field and the body field. MSG_Text
                ' and MSG_CAP form the pair used when no message was entered.
                frmSendMessage_Header1 = "Отправка сообщения пользователю"
                frmSendMessage_Header2 = "Заголовок сообщения"
                frmSendMessage_Header3 = "Сообщение"
                frmSendMessage_Button_Send = "Отправить"
                frmSendMessage_Button_Cancel = "Отмена"
                frmSendMessage_MSG_Text = "Не введено сообщение для отправки!"
                frmSendMessage_MSG_CAP = "Ошибка отправки сообщения"

                ' Label3 ends with ": ", so a remaining-time value can follow it directly.
                frmReboot_Label1 = "Установить время перезагрузки"
                frmReboot_Label2 = "Сообщение"
                frmReboot_Label3 = "Осталось: "

                frmReboot_Button1 = "Отмена"
                frmReboot_Button2 = "Ok"

                ' The restart label has no trailing separator, unlike frmReboot_Label3.
                frmRestartMSG_label1 = "Система будет перезагружена через"
                frmRestartMSG_Button1 = "Отменить"
                frmRestartMSG_Button2 = "Выход"

            ' The EN branch sets every text field that RU sets. It also renames nested menu items
            ' by position, which RU does not.
            Case "EN"
                ''''ContextMenu'''''
                With Form1.ContextMenuStrip1
                    ' These use the same names "1" to "3" as the RU entries.
                    .Items.Add("Connect").Name = "1"
                    .Items.Add("Send message").Name = "2"
                    .Items.Add("End session").Name = "3"
                End With

                ''''MenuStrip1'''''
                With Form1.MenuStrip1
                    .Items(0).Text = "Options"
                    ' CType throws InvalidCastException if the item at this index is not a
                    ' ToolStripMenuItem, for example a separator. DropDown.Items(n) throws if the
                    ' submenu has fewer items.
                    With CType(.Items(0), ToolStripMenuItem)
                        ' The Options submenu needs at least five entries. Entries 1 and 3 must
                        ' each be a ToolStripMenuItem with at least two children of its own.
                        .DropDown.Items(0).Text = "Over all windows"
                        .DropDown.Items(1).Text = "Connection settings"
                        ' This is the nested submenu under "Connection settings". Only its first
                        ' two children are renamed.
                        With CType(.DropDown.Items(1), ToolStripMenuItem)
                            .DropDown.Items(0).Text = "Full control without user permission"
                            .DropDown.Items(1).Text = "Turn off user management"
                        End With

                        .DropDown.Items(2).Text = "Reboot in..."
                        .DropDown.Items(3).Text = "Autorun"

                        ' Entry 3 is cast again here so that its own two children, Enable and
                        ' Disable, can be reached.
                        With CType(.DropDown.Items(3), ToolStripMenuItem)
                            .DropDown.Items(0).Text = "Enable"
                            .DropDown.Items(1).Text = "Disable"
                        End With
                        .DropDown.Items(4).Text = "Language"
                    End With
                    ' View needs at least three entries, and entries 1 and 2 must be menu items
                    ' with submenus.
                    .Items(1).Text = "View"
                    With CType(.Items(1), ToolStripMenuItem)
                        .DropDown.Items(0).Text = "Update Now"

                        .DropDown.Items(1).Text = "Update rate"
                        ' Six entries are expected here, indexes 0 to 5, in this order.
                        With CType(.DropDown.Items(1), ToolStripMenuItem)
                            .DropDown.Items(0).Text = "1 sec"
                            .DropDown.Items(1).Text = "5 sec"
                            .DropDown.Items(2).Text = "10 sec"
                            .DropDown.Items(3).Text = "30 sec"
                            .DropDown.Items(4).Text = "60 sec"
                            .DropDown.Items(5).Text = "Disable"
                        End With

                        ' The column submenu needs five entries, in the same order as columns 1 to
                        ' 5 of the grid.
                        .DropDown.Items(2).Text = "Columns"
                        ' These five column entries follow DGV_Name_Col1 to Col5; the user column
                        ' has no entry.
                        With CType(.DropDown.Items(2), ToolStripMenuItem)
                            .DropDown.Items(0).Text = "IP"
                            .DropDown.Items(1).Text = "Client"
                            .DropDown.Items(2).Text = "State"
                            .DropDown.Items(3).Text = "Logged in"
                            .DropDown.Items(4).Text = "Activity"
                        End With
                    End With
                    ' The third top-level item is only renamed. No nested items under it are
                    ' reached.
                    .Items(2).Text = "System Information"
                End With

                ' These two texts keep the same header-plus-status layout as the RU texts.
                MSG_AppIsLoad = "RDS Shadow" & vbCrLf & "getting parameters..."
                MSG_AppIsClose = "RDS Shadow" & vbCrLf & "saving settings..."
                MSG_AppInTray = "The program Is minimized To tray And paused. Click On the icon To Resume work"
                ' Statuses 1 to 5 match the RU texts by number, so code choosing a status by
                ' number gets the same meaning in either language.
                MSG_RDPShadowingStatus1 = "Shadow user management is disabled!"
                MSG_RDPShadowingStatus2 = "Enabled full control with user permission"
                MSG_RDPShadowingStatus3 = "Enabled full control without user permission"
                MSG_RDPShadowingStatus4 = "Enabled session monitoring with user permission"
                MSG_RDPShadowingStatus5 = "Enabled session monitoring without user permission"
                ' As in RU, the OS name is read now, once per call.
                MSG_RDPShadowingStatus6 = "Your OS [" & My.Computer.Info.OSFullName & "] does not support shadow session management!"
                MSG_RDPShadowingStatus7 = "Your OS [" & My.Computer.Info.OSFullName & "] may not support shadow session management!"
                ' The column headers are in the same order as in RU: user, IP, client, state,
                ' logon time, last activity.
                DGV_Name_Col0 = "User"
                DGV_Name_Col1 = "IP"
                DGV_Name_Col2 = "Client"
                DGV_Name_Col3 = "State"
                DGV_Name_Col4 = "Logged in"
                DGV_Name_Col5 = "Activity"
                ' This timestamp is also fixed when LoadLang runs.
                MSG_frmSendMessage = "Message from " & MyLOGIN & " " & Format(Now, "dd-MMMM HH:mm")
                ' This is the same message-and-caption pair for the log-off confirmation as in RU.
                MSG_LogOFFSelectedUsersMSG = "Disable selected sessions?"
                MSG_LogOFFSelectedUsersCAP = "Disabling users"
                MSG_UserIsNotConnected = "The user is not connected to the session!"

                ' These info labels end with ": ", as the RU ones do.
                FRM_INFO_Text1 = "Computer name: "
                FRM_INFO_Text2 = "Installed OS: "
                FRM_INFO_Text3 = "OS version: "
                FRM_INFO_Text4 = "Platform: "
                FRM_INFO_Text5 = "Physical Memory: "

                FRM_INFO_Button = "Close"


                ' There is no space after "[" here, while the RU text has one, so the title text
                ' after it differs slightly between languages.
                frmConnOptions_Name = "Connecting to ["
                frmConnOptions_checkbox1_text = "Enable session control"
                frmConnOptions_checkbox2_text = "Without user confirmation"
                frmConnOptions_Button1_text = "Connect"
                frmConnOptions_Button2_text = "Cancel"

                ' These are the same seven send-form fields as in RU, assigned in the same order.
                frmSendMessage_Header1 = "Sending a message to a user"
                frmSendMessage_Header2 = "Headline of the message"
                frmSendMessage_Header3 = "Message"
                frmSendMessage_Button_Send = "Send"
                frmSendMessage_Button_Cancel = "Cancel"
                frmSendMessage_MSG_Text = "No message entered to send!"
                frmSendMessage_MSG_CAP = "Message sending error"

                ' "Left: " keeps the trailing ": " that the RU Label3 has.
                frmReboot_Label1 = "Set reboot time"
                frmReboot_Label2 = "Message"
                frmReboot_Label3 = "Left: "

                frmReboot_Button1 = "Cancel"
                frmReboot_Button2 = "Ok"

                ' The restart texts are a label and two buttons, matching RU field for field.
                frmRestartMSG_label1 = "The system will reboot after"
                frmRestartMSG_Button1 = "Cancel"
                frmRestartMSG_Button2 = "Exit"

        End Select
    End Sub

End Module
End Namespace
