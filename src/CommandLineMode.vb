' Runs one X9Lib operation named on the command line and ends the process with its result code, or
' hands control back for GUI operation when no function name is given. F_RunCommandLineMode parses
' the arguments, loads the .ini settings through FIO, and copies them into the cl_ fields with
' F_TransferIniSettingsToCLM. It then configures the shared X9Lib object, dispatches on the
' function name, and writes the outcome to the log and to X9TResults.txt. Values given with -s
' must be stored before F_TransferIniSettingsToCLM runs, because that method fills those three
' fields from the .ini only when they are still empty. The X9Lib, VBG and FIO objects come from
' the constructor, so the working directory, alternate .ini path and GUI flag written here stay
' visible to other holders of those objects.
Imports System.Environment
Imports MelsaRia.X9Lib


''' <summary>
''' Holds the command-line state as public fields and drives one non-interactive run. It is built
''' with the program's X9Lib, globals and settings objects before F_RunCommandLineMode is called.
''' </summary>
Class CommandLineMode

    ''' <summary>
    ''' Starts as its own X9Lib instance, but the constructor replaces it with the caller's object,
    ''' so every property set below lands on that shared instance.
    ''' </summary>
    Private ax9obj As New Global.MelsaRia.X9Lib.X9Lib
    ''' <summary>
    ''' Program-wide globals, used here for logging, writing the results file, the working and
    ''' original directories, the alternate .ini path and the GUI-mode flag.
    ''' </summary>
    Private VBG As vbax9globals
    ''' <summary>
    ''' Settings store. F_LoadSettings fills its s_ fields from the .ini file, and
    ''' F_TransferIniSettingsToCLM copies them into the cl_ fields below.
    ''' </summary>
    Private FIO As VBAX9FileIO


    ''' <summary>
    ''' Working copies of the .ini settings, mostly held as text. The numeric ones are parsed in
    ''' F_RunCommandLineMode, with a fallback value when parsing fails.
    ''' </summary>
    Public cl_T_SourceDir, cl_T_FileName, cl_T_AuxFileName As String
    Public cl_T_DestinationFileName, cl_T_ReportFileName, cl_T_PickFileName As String
    Public cl_C_ByteOrder, cl_C_TIFFByteOrder As String
    Public cl_B_EnableLogging, cl_B_EnableVerboseLogging, cl_B_ConvertImages As Boolean
    ''' <summary>
    ''' Cash letter, bundle and item arrive as text, and each falls back to 1 when it doesn't parse
    ''' as an integer.
    ''' </summary>
    Public cl_T_CashLetter, cl_T_Bundle, cl_T_Item As String
    ''' <summary>
    ''' cl_T_SetInputData can be preset with -s before the .ini is read. The transfer method only
    ''' fills it from the .ini when it is still empty.
    ''' </summary>
    Public cl_T_Field, cl_T_Occurrence, cl_T_SetInputData, cl_T_ReturnCodeData As String
    ''' <summary>
    ''' cl_T_CreatorRouting and cl_T_CreatorDate can also be preset with -s, and they are kept over
    ''' the .ini values when they are non-empty.
    ''' </summary>
    Public cl_T_DestinationRouting, cl_T_CreatorRouting, cl_T_CreatorDate As String
    Public cl_T_FileSetIndex, cl_T_SortStartItem As String
    ''' <summary>
    ''' Sort orders fall back to 0 when they are unparsable, and they are cast to X9SortOrder for
    ''' SortMicrFields.
    ''' </summary>
    Public cl_T_RouteSortOrder, cl_T_AccountSortOrder, cl_T_CheckSortOrder, cl_T_AmountSortOrder As String
    Public cl_T_Sequence, cl_T_nUp As String
    Public cl_C_FederalFormat, cl_C_Encoding As String
    Public cl_T_Record As String
    ''' <summary>
    ''' Record 61 and 68 version numbers. Text that is unparsable, empty or missing becomes 0 on the
    ''' X9Lib object.
    ''' </summary>
    Public cl_T_SourceRec61Version, cl_T_DestRec61Version, cl_T_SourceRec68Version, cl_T_DestRec68Version As String
    Public cl_T_AccountNumber, cl_T_CashLetterID As String
    Public cl_B_ConvertNonABAtoCredit, cl_B_VerifyIRDMode As Boolean
    ''' <summary>
    ''' Thread count for Verify937ToNsfBlob. Negative values are raised to 1 and values above 16 are
    ''' cut to 16.
    ''' </summary>
    Public cl_T_Cores As String
    Public cl_B_RepairImages As Boolean
    ''' <summary>
    ''' These three are parsed twice in F_RunCommandLineMode, and the second parse is what X9Lib
    ''' keeps. For cl_T_BundleLimit the two fallbacks differ (300, then 5), so unparsable text ends
    ''' up as 5.
    ''' </summary>
    Public cl_T_RepairMaxImageSize, cl_T_RepairThreshold, cl_T_BundleLimit As String
    Public cl_T_EndorseBankName, cl_T_EndorseBankRouting, cl_T_EndorseDAN, cl_T_EndorseDepositName As String
    Public cl_T_EndorseFontStyle, cl_T_EndorseDrawingOptions, cl_T_EndorseHeight, cl_T_EndorseWidth As String
    Public cl_T_EndorseBottom, cl_T_EndorseRight, cl_T_BankEndorse As String

    ''' <summary>
    ''' Declared as String but assigned Boolean values in F_TransferIniSettingsToCLM, so they hold
    ''' "True" or "False" text. They are converted back wherever an If test or an X9Lib property
    ''' uses them.
    ''' </summary>
    Public cl_T_IncludeMicrOnCreditImage, cl_T_UpdateCreditImage As String
    Public cl_T_IncludeCreditItemInTotal, cl_T_IncludeCreditAmountInTotal, cl_T_IncludeCreditImageInTotal As String
    Public cl_T_CreditRouting, cl_T_CreditAccountName As String
    Public cl_T_IncludeRecord26, cl_T_IncludeRecord28 As String

    ''' <summary>
    ''' Filled from the .ini only when it gives a non-blank path. When set, the image is copied into
    ''' the working folder and is also handed to ConvertWithCreditRecord.
    ''' </summary>
    Public cl_T_CreditFrontImagePath, cl_T_CreditRearImagePath As String


    ''' <summary>
    ''' Stores references to the caller's objects, so all settings and results pass through shared
    ''' instances. This must run before F_RunCommandLineMode, which uses FIO and VBG immediately.
    ''' </summary>
    Public Sub New(ByRef ax9Object As Global.MelsaRia.X9Lib.X9Lib, ByRef ax9globals As vbax9globals, _
                    ByRef vbax9fileIO As VBAX9FileIO)
        ax9obj = ax9Object
        VBG = ax9globals
        FIO = vbax9fileIO
    End Sub

    ''' <summary>
    ''' Parses the arguments, merges them with the .ini settings, configures X9Lib, runs one named
    ''' function and calls Environment.Exit with its code. It returns normally only in GUI mode (no
    ''' function given) or when an exception reaches the outer handler.
    ''' </summary>
    Public Sub F_RunCommandLineMode()

        ' Positional arguments, filled in this order: function name, source file, destination
        ' file.
        Dim s_function As String = ""
        Dim s_source As String = ""
        Dim s_destination As String = ""
        Dim s_report As String = ""
        Dim s_pick As String = ""
        Dim s_aux As String = ""
        Dim s_workdir As String = ""
        ' Set by -d, -r, -p, -a, -i and -w. Besides marking what was given, any one of them being
        ' set stops later bare arguments from filling the positional slots.
        Dim bl_collect_dest_file As Boolean = False
        Dim bl_collect_report_file As Boolean = False
        Dim bl_collect_pick_file As Boolean = False
        Dim bl_collect_aux_file2 As Boolean = False
        Dim bl_collect_alternate_ini As Boolean = False
        Dim bl_collect_source_dir_file As Boolean = False
        Dim s_setDataRecordCode As String = ""

        Dim x_count As Integer
        Dim arg_argument As String
        Dim x_argcount As Integer

        Dim s_resultsFile As String = ""

        Try
            ' Element 0 is the executable path, so the loop starts at index 1, and x_argcount is
            ' the last valid index.
            Dim args() As String = System.Environment.GetCommandLineArgs()

            x_argcount = args.GetLength(0) - 1
            For x_count = 1 To x_argcount
                arg_argument = args.GetValue(x_count)

                ' Options are recognised by their second character only, so "-p" and "-pick" both
                ' select the pick file. An option that needs a value but comes last on the line is
                ' ignored.
                If arg_argument(0) = "-" Then
                    If arg_argument(1) = "p" Then
                        If x_count + 1 <= x_argcount Then
                            s_pick = args.GetValue(x_count + 1)
                            ' The loop does not skip the value; it is visited next as a bare
                            ' argument. The flag set here is what keeps it out of the positional
                            ' slots.
                            bl_collect_pick_file = True
                        End If
                    End If

                    If arg_argument(1) = "r" Then
                        If x_count + 1 <= x_argcount Then
                            s_report = args.GetValue(x_count + 1)
                            bl_collect_report_file = True
                        End If
                    End If

                    If arg_argument(1) = "i" Then
                        If x_count + 1 <= x_argcount Then
                            ' Stored in both FIO and VBG ahead of F_LoadSettings, which runs only
                            ' after every argument has been read.
                            FIO.s_AlternateINI = args.GetValue(x_count + 1)
                            VBG.g_AlternateINI = FIO.s_AlternateINI
                            bl_collect_alternate_ini = True
                        End If
                    End If

                    If arg_argument(1) = "a" Then
                        If x_count + 1 <= x_argcount Then
                            s_aux = args.GetValue(x_count + 1)
                            bl_collect_aux_file2 = True
                        End If
                    End If

                    If arg_argument(1) = "w" Then
                        If x_count + 1 <= x_argcount Then
                            s_workdir = args.GetValue(x_count + 1)
                            ' A -w value overrides the .ini working directory below. An empty
                            ' value falls through to the application-data default.
                            bl_collect_source_dir_file = True
                        End If
                    End If

                    ' -d takes no value. It asks for a destination, and cl_T_DestinationFileName
                    ' is used if no third positional argument was collected. Because it also
                    ' closes positional collection, it has to come after the positional arguments.
                    If arg_argument(1) = "d" Then
                        bl_collect_dest_file = True
                    End If

                    ' -s NAME VALUE presets one of three settings before the .ini is read. NAME is
                    ' case-insensitive, and unknown names are ignored. The two following arguments
                    ' are not skipped, so when no collecting flag is set they also reach the
                    ' positional branch below.
                    If arg_argument(1) = "s" And x_count + 2 <= x_argcount Then
                        Dim x_data As String = args.GetValue(x_count + 1)
                        s_setDataRecordCode = args.GetValue(x_count + 2)

                        Select Case x_data.ToUpper
                            Case "CREATORDATE" : cl_T_CreatorDate = s_setDataRecordCode
                            Case "CREATORROUTING" : cl_T_CreatorRouting = s_setDataRecordCode
                            Case "SETINPUTDATA" : cl_T_SetInputData = s_setDataRecordCode
                        End Select
                    End If


                Else
                    ' Bare arguments fill function, source and destination in that order, and a
                    ' fourth is dropped. Example: "Balance in.x9" gives function Balance and
                    ' source in.x9. By contrast, "-r rep.txt Balance" leaves the function empty,
                    ' because -r had already set a collecting flag, and that means GUI mode.
                    If bl_collect_alternate_ini = False And bl_collect_source_dir_file = False And _
                        bl_collect_pick_file = False And bl_collect_report_file = False And _
                        bl_collect_aux_file2 = False And bl_collect_dest_file = False Then
                        If s_function = "" Then
                            s_function = arg_argument
                        ElseIf s_source = "" Then
                            s_source = arg_argument
                        ElseIf s_destination = "" Then
                            s_destination = arg_argument
                        End If
                    End If
                End If

            Next x_count

            ' Settings are loaded only after the loop so that -i can take effect first. A failed
            ' load exits with code 5003 without writing a results file.
            If FIO.F_LoadSettings = False Then

                VBG.logMessage("Error with X9 Tools command line loading .ini file settings")
                System.Environment.Exit(5003)
            End If

            ' Must follow both the loop and the load. It keeps any -s values and fills the
            ' remaining cl_ fields from FIO.
            F_TransferIniSettingsToCLM()

            ' Command-line paths win over the .ini. Without a positional source, the .ini file
            ' name is used.
            If s_source = "" Then
                s_source = cl_T_FileName
            End If

            ' Without -d, s_destination stays as the third positional argument, or empty.
            If bl_collect_dest_file = True And s_destination = "" Then
                s_destination = cl_T_DestinationFileName
            End If

            ' The report, pick and auxiliary paths come from the .ini unless their option was
            ' given, even when that option's value is empty.
            If bl_collect_report_file = False Then
                s_report = cl_T_ReportFileName
            End If

            If bl_collect_pick_file = False Then
                s_pick = cl_T_PickFileName
            End If

            ' With -w and a non-empty value, the global working directory is updated too. Without
            ' -w, the .ini value is used and the global is left as it was.
            If bl_collect_source_dir_file = False Then
                s_workdir = cl_T_SourceDir
            Else
                If s_workdir <> "" Then
                    VBG.g_ax9workingDir = s_workdir
                End If
            End If

            ' When neither the option nor the .ini gives a directory, a folder under the user's
            ' application-data directory is used and made the global working directory.
            If String.IsNullOrEmpty(s_workdir) Then
                s_workdir = IO.Path.Combine(Environment.GetFolderPath _
                    (Environment.SpecialFolder.ApplicationData), "AllMyPapers\\X9Tools")
                VBG.g_ax9workingDir = s_workdir
            End If

            ' Recorded as the original directory, whichever source supplied it.
            VBG.g_originalDir = s_workdir

            If bl_collect_aux_file2 = False Then
                s_aux = cl_T_AuxFileName
            End If

            ' Integer.Parse throws on null, empty or non-numeric text, so every such version
            ' setting becomes 0.
            Try
                ax9obj.VersionSourceRecord61 = Integer.Parse(cl_T_SourceRec61Version)
            Catch ex As Exception
                ax9obj.VersionSourceRecord61 = 0
            End Try

            Try
                ax9obj.VersionDestRecord61 = Integer.Parse(cl_T_DestRec61Version)
            Catch ex As Exception
                ax9obj.VersionDestRecord61 = 0
            End Try

            Try
                ax9obj.VersionSourceRecord68 = CType(Integer.Parse _
                    (cl_T_SourceRec68Version), X9Record68Format)
            Catch ex As Exception
                ax9obj.VersionSourceRecord68 = CType(0, X9Record68Format)
            End Try

            Try
                ax9obj.VersionDestRecord68 = CType(Integer.Parse _
                    (cl_T_DestRec68Version), X9Record68Format)
            Catch ex As Exception
                ax9obj.VersionDestRecord68 = CType(0, X9Record68Format)
            End Try

            ' These three are assigned again further down from a second parse, and those later
            ' values are what X9Lib holds when the function runs.
            Try
                ax9obj.MaxBundleItems = Convert.ToInt32(cl_T_BundleLimit)
            Catch ex As Exception
                ax9obj.MaxBundleItems = 300
            End Try

            Try
                ax9obj.RepairThreshold = Convert.ToInt32(cl_T_RepairThreshold)
            Catch ex As Exception
                ax9obj.RepairThreshold = 6
            End Try

            Try
                ax9obj.MaxImageSize = Convert.ToInt32(cl_T_RepairMaxImageSize)
            Catch ex As Exception
                ax9obj.MaxImageSize = 140000
            End Try

            ' Paths and identifiers reach X9Lib as properties rather than as call arguments. The
            ' destination may be empty when neither a positional destination nor -d was given.
            ax9obj.WorkingDirectory = s_workdir
            ax9obj.DestinationFile = s_destination
            ax9obj.PickFile = s_pick
            ax9obj.ReportFile = s_report
            ax9obj.AuxillaryFile = s_aux
            ax9obj.AccountNumber = cl_T_AccountNumber
            ax9obj.CashLetterID = cl_T_CashLetterID
            ax9obj.CreatorRouting = cl_T_CreatorRouting
            ax9obj.DestinationRouting = cl_T_DestinationRouting
            ax9obj.CreatorDate = cl_T_CreatorDate
            ax9obj.SequenceNumber = cl_T_Sequence


            ' Credit images are copied into the working folder as front61.tif and back61.tif,
            ' replacing any existing files. A failed copy is logged and the run continues.
            Try
                If Not String.IsNullOrWhiteSpace(cl_T_CreditFrontImagePath) Then
                    System.IO.File.Copy(cl_T_CreditFrontImagePath, String.Format("{0}\\{1}", s_workdir, "front61.tif"), True)
                End If

                If Not String.IsNullOrWhiteSpace(cl_T_CreditRearImagePath) Then
                    System.IO.File.Copy(cl_T_CreditRearImagePath, String.Format("{0}\\{1}", s_workdir, "back61.tif"), True)
                End If
            Catch ex As Exception
                VBG.logMessage(String.Format("Error with X9 Tools command line copying credit image {0} or {1} to working folder {2}. Error: {3} ", _
                       cl_T_CreditFrontImagePath, cl_T_CreditRearImagePath, s_workdir, ex.Message))
            End Try


            ax9obj.IncludeMicrOnCreditImage = cl_T_IncludeMicrOnCreditImage
            ax9obj.UpdateCreditImage = cl_T_UpdateCreditImage

            ' Each test converts the "True"/"False" text back to Boolean. A false setting leaves
            ' the scheme at whatever value X9Lib already holds.
            If cl_T_IncludeCreditItemInTotal Then
                ax9obj.CreditItemTotalScheme = 1
            End If

            If cl_T_IncludeCreditAmountInTotal Then
                ax9obj.CreditAmountTotalScheme = 1
            End If

            If cl_T_IncludeCreditImageInTotal Then
                ax9obj.CreditImageTotalScheme = 1
            End If

            ' Depositor routing and name are overwritten only when the settings are non-blank.
            If Not String.IsNullOrWhiteSpace(cl_T_CreditRouting) Then
                ax9obj.DepositorRouting = cl_T_CreditRouting
            End If

            If Not String.IsNullOrWhiteSpace(cl_T_CreditAccountName) Then
                ax9obj.DepositorName = cl_T_CreditAccountName
            End If

            ax9obj.Add26ForCredit = cl_T_IncludeRecord26
            ax9obj.Add28ForCredit = cl_T_IncludeRecord28


            Dim x_resp As Global.MelsaRia.X9Lib.X9Result


            Dim d_date2, t_time2 As Date

            d_date2 = Today()
            t_time2 = TimeOfDay

            ' Log line: the bracketed date and time, followed by every argument after the
            ' executable, each preceded by a space.
            Dim s2 As String = "[" & d_date2.ToShortDateString & " " _
                & t_time2.ToLongTimeString & "]  "

            For x_count = 1 To x_argcount
                s2 = s2 + " " + args.GetValue(x_count)
            Next
            VBG.logMessage(s2)

            ' No function name means GUI operation. The -w directory is copied into the settings,
            ' the GUI flag is raised, and the method returns without calling Exit.
            If s_function = "" Then
                s2 = "No command line function detected - transferring to GUI operation."
                VBG.logMessage(s2)

                If bl_collect_source_dir_file Then  'if -w is used, put that in FIO as not being collected by GUI
                    If s_workdir <> "" Then
                        cl_T_SourceDir = s_workdir
                        FIO.s_WorkingDirectory = s_workdir
                    End If
                End If

                VBG.g_GUIMode = 1
                Exit Sub

            End If

            ' Checked only on the command-line path. A positive g_defaultSettings ends the run
            ' with code 5003, so GUI mode is not blocked by it.
            If VBG.g_defaultSettings > 0 Then
                VBG.logMessage("Error with ini file")
                System.Environment.Exit(5003)
            End If

            ' Starts at success. Every Select branch assigns it, and the exception handler sets
            ' 5002.
            x_resp = X9Result.Success

            Dim s_ver As String = ""

            Dim x_licenseKey As String = ""

            Dim x_OptionPack As Integer = 0
            Dim x_MaxVRUDate, x_MaxNCUDate As Integer
            Dim x_MaxClientID As Integer = 0

            Dim i_version, i_Revision, i_BuildNumber, i_CompileYear As Integer

            Dim i_cashLetter_id, i_bundle_id, i_item_id As Integer
            Dim i_record_Number, i_field_Number, i_occurrence_Number As Integer

            ' Missing or unparsable position values default to 1, so a call without them addresses
            ' the first cash letter, bundle, item, record, field and occurrence.
            Try
                i_cashLetter_id = Integer.Parse(cl_T_CashLetter)
            Catch ex As Exception
                i_cashLetter_id = 1
            End Try

            Try
                i_bundle_id = Integer.Parse(cl_T_Bundle)
            Catch ex As Exception
                i_bundle_id = 1
            End Try

            Try
                i_item_id = Integer.Parse(cl_T_Item)
            Catch ex As Exception
                i_item_id = 1
            End Try

            Try
                i_record_Number = Integer.Parse(cl_T_Record)
            Catch ex As Exception
                i_record_Number = 1
            End Try

            Try
                i_field_Number = Integer.Parse(cl_T_Field)
            Catch ex As Exception
                i_field_Number = 1
            End Try

            Try
                i_occurrence_Number = Integer.Parse(cl_T_Occurrence)
            Catch ex As Exception
                i_occurrence_Number = 1
            End Try

            ' Convert.ToInt32 returns 0 for a null string, so a missing setting here yields 0.
            ' Only non-numeric text reaches the fallback, which is 1 for the file-set index.
            Dim i_FileSetIndex As Integer
            Try
                i_FileSetIndex = Convert.ToInt32(cl_T_FileSetIndex)
            Catch ex As Exception
                i_FileSetIndex = 1
            End Try

            ' Sort start item and the four MICR sort orders fall back to 0.
            Dim sortStartItem As Integer
            Try
                sortStartItem = Convert.ToInt32(cl_T_SortStartItem)
            Catch ex As Exception
                sortStartItem = 0
            End Try

            Dim routeSortOrder, accountSortOrder, CheckSortOrder, AmountSortOrder As Integer

            Try
                routeSortOrder = Convert.ToInt32(cl_T_RouteSortOrder)
            Catch ex As Exception
                routeSortOrder = 0
            End Try
            Try
                accountSortOrder = Convert.ToInt32(cl_T_AccountSortOrder)
            Catch ex As Exception
                accountSortOrder = 0
            End Try

            Try
                CheckSortOrder = Convert.ToInt32(cl_T_CheckSortOrder)
            Catch ex As Exception
                CheckSortOrder = 0
            End Try

            Try
                AmountSortOrder = Convert.ToInt32(cl_T_AmountSortOrder)
            Catch ex As Exception
                AmountSortOrder = 0
            End Try

            Dim s_nUp As Integer

            Dim i_encoding As Integer
            Dim i_ByteOrder As Integer
            Dim i_TiffByteOrder As Integer
            Dim x_TiffByteOrder As X9ByteOrder
            Dim i_federalFormat As Integer
            Dim i_convertImages As Integer
            Dim i_convertNonABAtoCredit As Integer

            Dim s_resultMsg As String
            Dim version As Integer

            ' Matched exactly and case-sensitively. Anything other than "EBCDIC" gives 2, and for
            ' byte order anything other than "Intel" gives 2 (Motorola). The GetFileType messages
            ' below use the same 1/2 mapping.
            If cl_C_Encoding = "EBCDIC" Then
                i_encoding = 1
            Else
                i_encoding = 2
            End If

            If cl_C_ByteOrder = "Intel" Then
                i_ByteOrder = 1
            Else
                i_ByteOrder = 2
            End If

            If cl_C_TIFFByteOrder = "Intel" Then
                x_TiffByteOrder = X9ByteOrder.Intel
            Else
                x_TiffByteOrder = X9ByteOrder.Motorola
            End If

            ' Only the exact text "False" turns federal format off. Empty or any other text turns
            ' it on.
            If cl_C_FederalFormat = "False" Then
                i_federalFormat = 0
            Else
                i_federalFormat = 1
            End If

            ax9obj.FederalFormat = CBool(i_federalFormat)

            If cl_B_ConvertImages = True Then
                i_convertImages = 1
            Else
                i_convertImages = 0
            End If

            If cl_B_RepairImages = True Then
                ax9obj.RepairImages = True
            Else
                ax9obj.RepairImages = False
            End If

            ' Both logging flags are assigned again from VBG.g_LogEnable and VBG.g_TraceEnable
            ' just before dispatch, and those later values are the ones X9Lib keeps.
            If cl_B_EnableLogging = True Then
                ax9obj.EnableLogging = True
            Else
                ax9obj.EnableLogging = False

            End If

            If cl_B_EnableVerboseLogging = True Then
                ax9obj.EnableVerboseLogging = True
            Else
                ax9obj.EnableVerboseLogging = False
            End If

            If cl_B_ConvertNonABAtoCredit = True Then
                i_convertNonABAtoCredit = 1
            Else
                i_convertNonABAtoCredit = 0
            End If

            ' Column count for CutterSort. It falls back to 1 on non-numeric text, and a null
            ' setting gives 0.
            Try
                s_nUp = Convert.ToInt32(cl_T_nUp)
            Catch ex As Exception
                s_nUp = 1
            End Try

            Dim i_threads As Integer

            Try
                i_threads = Convert.ToInt32(cl_T_Cores)
            Catch ex As Exception
                i_threads = 1
            End Try

            ' Clamping examples: "-3" gives 1, "24" gives 16, and "abc" gives 1. "0" and a null
            ' setting stay 0, because only values below zero are raised.
            If i_threads < 0 Then
                i_threads = 1
            End If

            If i_threads > 16 Then
                i_threads = 16
            End If

            Dim i_VerifyIRDMode As Integer

            If cl_B_VerifyIRDMode = True Then
                i_VerifyIRDMode = 1
            Else
                i_VerifyIRDMode = 0
            End If

            ' Second parse of the repair and bundle settings, and these assignments replace the
            ' earlier ones. An unparsable bundle limit now becomes 5 rather than 300.
            Dim i_cwMaxImageSize, i_cwRepairThreshold, i_BundleLimit As Integer
            Try
                i_cwMaxImageSize = Convert.ToInt32(cl_T_RepairMaxImageSize)
            Catch ex As Exception
                i_cwMaxImageSize = 140000
            End Try
            ax9obj.MaxImageSize = i_cwMaxImageSize

            Try
                i_cwRepairThreshold = Convert.ToInt32(cl_T_RepairThreshold)
            Catch ex As Exception
                i_cwRepairThreshold = 6
            End Try
            ax9obj.RepairThreshold = i_cwRepairThreshold

            Try
                i_BundleLimit = Convert.ToInt32(cl_T_BundleLimit)
            Catch ex As Exception
                i_BundleLimit = 5
            End Try
            ax9obj.MaxBundleItems = i_BundleLimit

            ax9obj.EnableLogging = VBG.g_LogEnable
            ax9obj.EnableVerboseLogging = VBG.g_TraceEnable

            ' s_resultMsg starts as success text, and branches that need specific output overwrite
            ' it. A positive x_resp at the end replaces the text with the library's message, so
            ' branches that keep their own error text negate x_resp first.
            Try
                s_resultMsg = "Completed successfully."
                ' Matching is case-sensitive, and only the listed spellings are accepted. For
                ' example, "balance" falls to Case Else.
                Select Case (s_function)
                    Case "Append937"
                        ' Functions that take s_aux use it as the second file. The position
                        ' arguments are the parsed cash letter, bundle and item ids.
                        x_resp = ax9obj.Append937(s_source, s_aux, i_cashLetter_id, i_bundle_id, i_item_id)

                    Case "AppendCsv", "AppendCSV"
                        x_resp = ax9obj.AppendCsv(s_source, s_aux, i_cashLetter_id, i_bundle_id, i_item_id)

                    Case "Balance"
                        x_resp = ax9obj.Balance(s_source)

                    Case "ConvertWithCreditRecord"
                        ' The helper receives the same conversion options as ConvertFrom937, plus
                        ' both credit image paths and s_resultMsg.
                        Dim creditConverter As New ConvertWithCreditRecord(ax9obj, cl_T_CreditFrontImagePath, cl_T_CreditRearImagePath)
                        x_resp = creditConverter.ParseCreditRecordAndConvert(s_source, CType(i_encoding, X9CharType), CType(i_ByteOrder, X9ByteOrder), x_TiffByteOrder, _
                                      CBool(i_convertImages), CBool(i_convertNonABAtoCredit), cl_T_SetInputData, s_ver, version, s_resultMsg)


                    Case "ConvertFrom937"
                        x_resp = ax9obj.ConvertFrom937Ex(s_source, CType(i_encoding, X9CharType), _
                                    CType(i_ByteOrder, X9ByteOrder), x_TiffByteOrder, CBool(i_convertImages), _
                                    CBool(i_convertNonABAtoCredit), cl_T_SetInputData, s_ver, version)
                        ' Any positive code is negated after a message that includes s_ver is
                        ' built. The final step then keeps this text and still exits with the
                        ' positive code: 12 becomes -12 here and 12 at Exit.
                        If x_resp > 0 Then
                            s_resultMsg = String.Format("ConvertFromX937Ex returned with error = {0}.{1}{2}{3}", x_resp, Chr(13), Chr(10), s_ver)
                            x_resp = x_resp * -1
                        Else
                            If x_resp = 0 Then
                                s_resultMsg = String.Format("Completed successfully {0}.{1}{2}{3}", x_resp, Chr(13), Chr(10), s_ver)
                            End If
                        End If


                    Case "ConvertFromCsv", "ConvertFromCSV"
                        x_resp = ax9obj.ConvertFromCsv(s_source, CType(i_encoding, X9CharType), _
                                    CType(i_ByteOrder, X9ByteOrder), x_TiffByteOrder)

                    Case "ConvertFromNsf", "ConvertFromNSF"
                        x_resp = ax9obj.ConvertFromNsf(s_source, cl_T_DestinationRouting, cl_T_CreatorRouting, _
                                             cl_T_Sequence, CBool(i_federalFormat), CType(i_encoding, X9CharType), _
                                          CType(i_ByteOrder, X9ByteOrder))

                    Case "ConvertTo180"
                        x_resp = ax9obj.ConvertTo180(s_source, CBool(i_convertNonABAtoCredit))

                    Case "ConvertToCsvBlob", "ConvertToCSVBlob"
                        x_resp = ax9obj.ConvertToCsvBlob(s_source)

                    Case "ConvertToCsvSit", "ConvertToCSVSit"
                        x_resp = ax9obj.ConvertToCsvSit(s_source)

                    Case "ConvertToSOP"
                        x_resp = ax9obj.ConvertToSOP(s_source)

                    Case "ConvertToMal"
                        x_resp = ax9obj.ConvertToMal(s_source)

                    Case "ConvertFromMal"
                        x_resp = ax9obj.ConvertFromMal(s_source)

                    Case "ConvertToNsfBlob", "ConvertToNSFBlob"
                        x_resp = ax9obj.ConvertToNsfBlob(s_source)

                    Case "ConvertToNsfSit", "ConvertToNSFSit"
                        x_resp = ax9obj.ConvertToNsfSit(s_source)

                    Case "CreateNotCorrectableList"
                        x_resp = ax9obj.CreateNotCorrectableList(s_source)

                    ' CutterSort is the only function that uses the parsed n-up count.
                    Case "CutterSort"
                        x_resp = ax9obj.CutterSort(s_source, s_nUp)

                    ' The endorse type falls back to 0 on bad text. Each later call overwrites
                    ' x_resp, so only the Endorse937 result decides the outcome; the option and
                    ' dimension results are not checked.
                    Case "Endorse937"

                        Dim i_endorseType As Integer
                        Try
                            i_endorseType = Convert.ToInt32(cl_T_BankEndorse)
                        Catch ex As Exception
                            i_endorseType = 0
                        End Try

                        x_resp = ax9obj.SetEndorseOptions(CType(i_endorseType, X9EndorseType), cl_T_EndorseFontStyle, _
                                                          cl_T_EndorseDrawingOptions)

                        Dim x_endorseHeight, x_endorseWidth, x_endorseBottom, x_endorseRight As Double
                        ' Empty or unparsable dimensions become 0.0. Reading .Length on a null
                        ' setting throws, and the handler below turns that into code 5002.
                        If cl_T_EndorseHeight.Length > 0 Then
                            Try
                                x_endorseHeight = Double.Parse(cl_T_EndorseHeight)
                            Catch ex As Exception
                                x_endorseHeight = 0.0
                            End Try
                        Else
                            x_endorseHeight = 0.0
                        End If

                        If cl_T_EndorseWidth.Length > 0 Then
                            Try
                                x_endorseWidth = Double.Parse(cl_T_EndorseWidth)
                            Catch ex As Exception
                                x_endorseWidth = 0.0
                            End Try
                        Else
                            x_endorseWidth = 0.0
                        End If

                        If cl_T_EndorseRight.Length > 0 Then
                            Try
                                x_endorseRight = Double.Parse(cl_T_EndorseRight)
                            Catch ex As Exception
                                x_endorseRight = 0.0
                            End Try
                        Else
                            x_endorseRight = 0.0
                        End If

                        If cl_T_EndorseBottom.Length > 0 Then
                            Try
                                x_endorseBottom = Double.Parse(cl_T_EndorseBottom)
                            Catch ex As Exception
                                x_endorseBottom = 0.0
                            End Try
                        Else
                            x_endorseBottom = 0.0
                        End If
                        ' Passed in the order width, height, right, bottom, which differs from the
                        ' order they were parsed in above.
                        x_resp = ax9obj.SetEndorseDimensions(x_endorseWidth, x_endorseHeight, x_endorseRight, x_endorseBottom)

                        x_resp = ax9obj.Endorse937(s_source, cl_T_EndorseBankRouting, cl_T_EndorseBankName, _
                                                   cl_T_EndorseDAN, cl_T_EndorseDepositName)

                    Case "FindPick"
                        x_resp = ax9obj.FindPick(s_source, s_aux, i_record_Number, i_field_Number, _
                                                 i_occurrence_Number)

                    Case "GetField"
                        x_resp = ax9obj.GetField(s_source, i_cashLetter_id, i_bundle_id, i_item_id, i_record_Number, _
                                                 i_field_Number, i_occurrence_Number, s_ver)
                        ' On success, the field value returned in s_ver is appended to the
                        ' message.
                        If x_resp = 0 Then
                            s_resultMsg = String.Format("Completed successfully." & Chr(13) & Chr(10) & "Field Data = {0}", s_ver)
                        End If

                    Case "GetFileType"
                        ' The message reads the three values after the call and decodes them: 1
                        ' means EBCDIC or Intel, 2 means ASCII or Motorola, and anything else
                        ' means Unknown.
                        x_resp = ax9obj.GetFileType(s_source, i_encoding, i_ByteOrder, i_TiffByteOrder)

                        If x_resp = 0 Then
                            s_resultMsg = "Completed successfully." & Chr(13) & Chr(10) & "Encoding = "

                            Select Case i_encoding
                                Case 1 : s_resultMsg = s_resultMsg & "EBCDIC"
                                Case 2 : s_resultMsg = s_resultMsg & "ASCII"
                                Case Else : s_resultMsg = s_resultMsg & "Unknown"
                            End Select

                            s_resultMsg = s_resultMsg & Chr(13) & Chr(10) & "Byte Order = "

                            Select Case i_ByteOrder
                                Case 1 : s_resultMsg = s_resultMsg & "Intel"
                                Case 2 : s_resultMsg = s_resultMsg & "Motorola"
                                Case Else : s_resultMsg = s_resultMsg & "Unknown"
                            End Select

                            s_resultMsg = s_resultMsg & Chr(13) & Chr(10) & "TIFF Byte Order = "

                            Select Case i_TiffByteOrder
                                Case 1 : s_resultMsg = s_resultMsg & "Intel"
                                Case 2 : s_resultMsg = s_resultMsg & "Motorola"
                                Case Else : s_resultMsg = s_resultMsg & "Unknown"
                            End Select
                        End If

                    Case "GetLicense"

                        ' On success, the result text is the license key alone. The option pack
                        ' and limit values are not reported.
                        x_resp = ax9obj.GetLicense(x_licenseKey, x_OptionPack, x_MaxVRUDate, x_MaxNCUDate, x_MaxClientID)
                        If x_resp = 0 Then
                            s_resultMsg = x_licenseKey
                        End If

                    Case "GetVersion"
                        ' On success, the result text is the version string alone.
                        x_resp = ax9obj.GetVersion(s_ver, i_version, i_Revision, i_BuildNumber, i_CompileYear)
                        If x_resp = 0 Then
                            s_resultMsg = s_ver
                        End If

                    Case "ItemCopy"
                        x_resp = ax9obj.ItemCopy(s_source, s_aux, i_cashLetter_id, i_bundle_id, i_item_id)

                    Case "ItemDelete"
                        x_resp = ax9obj.ItemDelete(s_source, s_aux, i_cashLetter_id, i_bundle_id, i_item_id)

                    Case "LimitBundle", "LimitBundles"
                        x_resp = ax9obj.LimitBundles(s_source, CType(i_encoding, X9CharType), _
                                    CType(i_ByteOrder, X9ByteOrder), x_TiffByteOrder, _
                                    CBool(i_convertImages), CBool(i_convertNonABAtoCredit))

                    Case "ListCopy"
                        x_resp = ax9obj.ListCopy(s_source, s_aux)

                    Case "ListDelete"
                        x_resp = ax9obj.ListDelete(s_source, s_aux)

                    Case "Merge"
                        x_resp = ax9obj.Merge(s_source)
                    Case "MergeBundle", "MergeBundles"
                        x_resp = ax9obj.MergeBundles(s_source, CType(i_encoding, X9CharType), CType(i_ByteOrder, X9ByteOrder), x_TiffByteOrder, CBool(i_convertImages), CBool(i_convertNonABAtoCredit))
                    Case "MergeCashLetter", "MergeCashLetters"
                        x_resp = ax9obj.MergeCashLetters(s_source, CType(i_encoding, X9CharType),
                                    CType(i_ByteOrder, X9ByteOrder), x_TiffByteOrder, CBool(i_convertImages), CBool(i_convertNonABAtoCredit))

                    Case "MergeList", "MergeFiles"
                        x_resp = ax9obj.MergeFiles(s_source, CType(i_encoding, X9CharType),
                                    CType(i_ByteOrder, X9ByteOrder), CBool(i_convertImages), CBool(i_convertNonABAtoCredit))

                    Case "Prepend937"
                        x_resp = ax9obj.Prepend937(s_source, s_aux, i_cashLetter_id, i_bundle_id, i_item_id)

                    Case "PrependCsv", "PrependCSV"
                        x_resp = ax9obj.PrependCsv(s_source, s_aux, i_cashLetter_id, i_bundle_id, i_item_id)

                    Case "SelectItem937"
                        x_resp = ax9obj.SelectItem937(s_source, i_cashLetter_id, i_bundle_id, i_item_id)

                    Case "SelectItemCsv", "SelectItemCSV"
                        x_resp = ax9obj.SelectItemCsv(s_source, i_cashLetter_id, i_bundle_id, i_item_id)

                    Case "SelectList937"
                        x_resp = ax9obj.SelectList937(s_source, s_aux)

                    Case "SelectListCsv", "SelectListCSV"
                        x_resp = ax9obj.SelectListCsv(s_source, s_aux)

                    Case "SetAllFields"
                        x_resp = ax9obj.SetAllFields(s_source, i_record_Number, i_field_Number, _
                                                     cl_T_SetInputData)

                    Case "SetField"
                        x_resp = ax9obj.SetField(s_source, i_cashLetter_id, i_bundle_id, i_item_id, i_record_Number, _
                                                     i_field_Number, i_occurrence_Number, cl_T_SetInputData)

                    Case "Sort"
                        x_resp = ax9obj.Sort(s_source, i_FileSetIndex)

                    Case "SortBofD"
                        x_resp = ax9obj.SortBofd(s_source, i_FileSetIndex, s_aux)

                    ' Code 143 keeps the duplicate count in the message by negating the code.
                    ' Other failures fall through to the library message.
                    Case "SortDetectDups"
                        Dim DupCount As Integer
                        x_resp = ax9obj.SortDetectDups(s_source, False, sortStartItem, DupCount)
                        If x_resp = X9Result.Success Then
                            s_resultMsg = String.Format("Completed successfully." & Chr(13) & Chr(10) _
                                                        & "Duplicate Count = {0}", DupCount)
                        Else
                            If x_resp = 143 Then
                                s_resultMsg = String.Format("Returned with error = {0}", x_resp) & Chr(13) & Chr(10) _
                                                       & String.Format("Duplicate Count = {0}", DupCount)
                                x_resp = x_resp * -1
                            End If
                        End If

                    Case "SortDupsNoAmount"
                        Dim DupCount As Integer
                        ' Same as SortDetectDups, except the second argument is True.
                        x_resp = ax9obj.SortDetectDups(s_source, True, sortStartItem, DupCount)
                        If x_resp = X9Result.Success Then
                            s_resultMsg = String.Format("Completed successfully." & Chr(13) & Chr(10) _
                                                        & "Duplicate Count = {0}", DupCount)
                        Else
                            If x_resp = 143 Then
                                s_resultMsg = String.Format("Returned with error = {0}", x_resp) & Chr(13) & Chr(10) _
                                                       & String.Format("Duplicate Count = {0}", DupCount)
                                x_resp = x_resp * -1
                            End If
                        End If

                    Case "SortMicrFields"
                        ' The fifth sort key is fixed at 0, and cl_T_SetInputData is passed as the
                        ' last argument.
                        x_resp = ax9obj.SortMicrFields(s_source, CType(routeSortOrder, X9SortOrder),
                                    CType(accountSortOrder, X9SortOrder), CType(CheckSortOrder, X9SortOrder),
                                   CType(AmountSortOrder, X9SortOrder), CType(0, X9SortOrder), cl_T_SetInputData)

                    Case "Split"
                        x_resp = ax9obj.Split(s_source)

                    Case "SplitCashLetter"
                        x_resp = ax9obj.SplitCashLetter(s_source)

                    Case "Template"
                        ' Builds from the routings, the position ids, cl_T_ReturnCodeData and the
                        ' file-set index.
                        x_resp = ax9obj.Template(s_source, cl_T_DestinationRouting, cl_T_CreatorRouting, _
                                                 i_cashLetter_id, i_bundle_id, i_item_id, i_record_Number, _
                                                 i_field_Number, cl_T_ReturnCodeData, i_FileSetIndex)


                    Case "TestAddDup"
                        Dim s_errorResponse As String = ""
                        ' Code 143 and success both append the library's response text. 143 is
                        ' negated to keep that text, and other codes get the generic error
                        ' message.
                        x_resp = ax9obj.TestAddDup(s_source, s_aux, s_errorResponse)
                        If x_resp = 143 Then
                            s_resultMsg = String.Format("Returned with error = {0}", x_resp) & Chr(13) & Chr(10)
                            s_resultMsg = s_resultMsg & s_errorResponse
                            x_resp = x_resp * -1
                        ElseIf x_resp = 0 Then
                            s_resultMsg = String.Format("Completed successfully", x_resp)
                            s_resultMsg = s_resultMsg & Chr(13) & Chr(10)
                            s_resultMsg = s_resultMsg & s_errorResponse
                        End If

                    Case "TestBalance"
                        Dim s_errorResponse As String = ""
                        ' For TestBalance, 138 and 152 are the codes kept with their own text.
                        ' s_errorResponse is not passed to the call, so it adds nothing.
                        x_resp = ax9obj.TestBalance(s_source)
                        If x_resp = 138 OrElse x_resp = 152 Then
                            s_resultMsg = String.Format("Returned with error = {0}", x_resp) & Chr(13) & Chr(10)
                            s_resultMsg = s_resultMsg & s_errorResponse
                            x_resp = x_resp * -1
                        ElseIf x_resp = 0 Then
                            s_resultMsg = String.Format("Completed successfully", x_resp)
                            s_resultMsg = s_resultMsg & Chr(13) & Chr(10)
                            s_resultMsg = s_resultMsg & s_errorResponse
                        End If

                    Case "TestDup"
                        Dim s_errorResponse As String = ""
                        x_resp = ax9obj.TestDup(s_source, s_aux, s_errorResponse)
                        If x_resp = 143 Then
                            s_resultMsg = String.Format("Returned with error = {0}", x_resp) & Chr(13) & Chr(10)
                            s_resultMsg = s_resultMsg & s_errorResponse
                            x_resp = x_resp * -1
                        ElseIf x_resp = 0 Then
                            s_resultMsg = String.Format("Completed successfully", x_resp)
                            s_resultMsg = s_resultMsg & Chr(13) & Chr(10)
                            s_resultMsg = s_resultMsg & s_errorResponse
                        End If

                    Case "TestExchangeReady"
                        Dim s_errorResponse As String = ""
                        Dim i_errorFile As Integer
                        ' 151 and 152 keep the report text by negation. i_errorFile is received
                        ' but not reported.
                        x_resp = ax9obj.TestExchangeReady(s_source, s_errorResponse, i_errorFile)
                        If x_resp = 151 Or x_resp = 152 Then
                            s_resultMsg = String.Format("Returned with error = {0}", x_resp)
                            s_resultMsg = s_resultMsg & "Test Exchange Ready Error Report" & Chr(13) & Chr(10)
                            s_resultMsg = s_resultMsg & s_errorResponse
                            x_resp = x_resp * -1
                        ElseIf x_resp = 0 Then
                            s_resultMsg = String.Format("Completed successfully", x_resp)
                            s_resultMsg = s_resultMsg & Chr(13) & Chr(10)
                            s_resultMsg = s_resultMsg & s_errorResponse
                        End If

                    Case "TestPrintReady"
                        Dim s_errorResponse As String = ""
                        Dim i_errorFile As Integer
                        ' Same handling as TestExchangeReady, with its own report heading.
                        x_resp = ax9obj.TestPrintReady(s_source, s_errorResponse, i_errorFile)
                        If x_resp = 151 Or x_resp = 152 Then
                            s_resultMsg = String.Format("Returned with error = {0}", x_resp)
                            s_resultMsg = s_resultMsg & "Test Print Ready Error Report" & Chr(13) & Chr(10)
                            s_resultMsg = s_resultMsg & s_errorResponse
                            x_resp = x_resp * -1
                        ElseIf x_resp = 0 Then
                            s_resultMsg = String.Format("Completed successfully", x_resp)
                            s_resultMsg = s_resultMsg & Chr(13) & Chr(10)
                            s_resultMsg = s_resultMsg & s_errorResponse
                        End If

                    Case "WriteReturn"
                        ' The return writers take creator routing, date and sequence from the
                        ' settings, or from -s where given.
                        x_resp = ax9obj.WriteReturn(s_source, s_aux, cl_T_CreatorRouting, cl_T_CreatorDate, cl_T_Sequence)

                    Case "WriteReturnFindList"
                        x_resp = ax9obj.WriteReturnFindList(s_source, s_aux, cl_T_CreatorRouting, cl_T_CreatorDate, _
                                                cl_T_Sequence, i_record_Number, i_field_Number, i_occurrence_Number)

                    Case "WriteReturnItem"
                        x_resp = ax9obj.WriteReturnItem(s_source, s_aux, cl_T_CreatorDate, cl_T_ReturnCodeData, i_cashLetter_id, i_bundle_id, i_item_id, _
                                cl_T_Sequence)

                    Case "Verify937ToNsfBlob", "Verify937ToNSFBlob"
                        ' The verify mode is 1 when VerifyIRDMode is "Yes" and 0 otherwise. The
                        ' thread count is the clamped value from above.
                        x_resp = ax9obj.Verify937ToNsfBlob(s_source, CType(i_VerifyIRDMode, X9VerifyMode), _
                                                                i_threads)

                    Case Else
                        ' Because 5005 is positive, the final step replaces this text with the
                        ' library's message for that code.
                        s_resultMsg = "Unknown X9 Tools command line function."
                        x_resp = 5005

                End Select


            Catch ex As Exception
                ' Any exception from a library call becomes code 5002, which the positive-code
                ' step then turns into the library's message.
                s_resultMsg = "Exception error during X9 Tools function: " & s_function
                x_resp = 5002
            End Try

            ' For a positive code, the message is rebuilt from the code, the GetMessage text and
            ' LastMessage. Negative codes came from branches above that protect their own text,
            ' and they are turned back to positive for the exit code.
            If x_resp > 0 Then
                s_resultMsg = String.Format("Returned with error = {0} - ", x_resp)

                Dim x_certmsg As String = ""

                ax9obj.GetMessage(x_resp, x_certmsg)
                s_resultMsg = s_resultMsg + x_certmsg + " " + ax9obj.LastMessage

            Else
                If x_resp < 0 Then
                    x_resp = x_resp * -1
                End If
            End If

            VBG.logMessage(s_resultMsg)

            ' Results go to X9TResults.txt in the directory X9Lib reports as its working
            ' directory.
            s_workdir = ax9obj.WorkingDirectory + "\"
            s_resultsFile = My.Computer.FileSystem.CombinePath(s_workdir, "X9TResults.txt")
            VBG.writeResultsMessage(s_resultsFile, s_resultMsg)

            ' The process exit code is the final result: 0 on success, otherwise the positive
            ' error code.
            System.Environment.Exit(x_resp)

        Catch ex As Exception
            ' Exceptions outside the inner handler (argument parsing, setting transfer, writing
            ' results) are only logged. The method then returns without calling Exit.
            Dim s = "An exception occured. " & ex.Message & "  " & ax9obj.LastMessage
            VBG.logMessage(s)
        End Try

    End Sub


    ''' <summary>
    ''' Copies the loaded FIO settings into the cl_ fields and the viewer paths into VBG, and always
    ''' returns True. It must run after FIO.F_LoadSettings. The first four Yes/No flags accept only
    ''' the exact "Yes", while the credit flags accept yes or true in any case.
    ''' </summary>
    Public Function F_TransferIniSettingsToCLM() As Boolean

        cl_T_FileName = FIO.s_FileName
        cl_T_AuxFileName = FIO.s_AuxFileName
        cl_T_SourceDir = FIO.s_WorkingDirectory
        cl_T_DestinationFileName = FIO.s_DestinationFile
        cl_T_ReportFileName = FIO.s_ReportFile
        cl_T_PickFileName = FIO.s_PickFile

        cl_T_CashLetter = FIO.s_CashLetter
        cl_T_Bundle = FIO.s_Bundle
        cl_T_Item = FIO.s_Item
        cl_T_Record = FIO.s_Record
        cl_T_Field = FIO.s_Field
        cl_T_Occurrence = FIO.s_Occurrence
        ' Only empty values are replaced, so -s values from the command line take precedence over
        ' the .ini.
        If String.IsNullOrEmpty(cl_T_SetInputData) Then cl_T_SetInputData = FIO.s_SetInputData
        cl_T_ReturnCodeData = FIO.s_ReturnCodeData

        cl_T_DestinationRouting = FIO.s_DestinationRouting
        If String.IsNullOrEmpty(cl_T_CreatorRouting) Then cl_T_CreatorRouting = FIO.s_CreatorRouting
        If String.IsNullOrEmpty(cl_T_CreatorDate) Then cl_T_CreatorDate = FIO.s_CreatorDate

        cl_T_FileSetIndex = FIO.s_FileSetIndex
        cl_T_SortStartItem = FIO.s_SortStartItem
        cl_T_RouteSortOrder = FIO.s_RouteSortOrder
        cl_T_AccountSortOrder = FIO.s_AccountSortOrder
        cl_T_CheckSortOrder = FIO.s_CheckSortOrder
        cl_T_AmountSortOrder = FIO.s_AmountSortOrder

        cl_T_Sequence = FIO.s_Sequence
        cl_T_nUp = FIO.s_nUp

        cl_T_AccountNumber = FIO.s_AccountNumber
        cl_T_CashLetterID = FIO.s_CashLetterID

        cl_T_SourceRec61Version = FIO.s_SourceRec61Version
        cl_T_DestRec61Version = FIO.s_DestRec61Version
        cl_T_SourceRec68Version = FIO.s_SourceRec68Version
        cl_T_DestRec68Version = FIO.s_DestRec68Version

        cl_T_Cores = FIO.s_Cores
        cl_C_FederalFormat = FIO.s_FederalFormat
        cl_C_Encoding = FIO.s_Encoding
        cl_C_ByteOrder = FIO.s_ByteOrder
        cl_C_TIFFByteOrder = FIO.s_TIFFByteOrder
        cl_T_RepairMaxImageSize = FIO.s_RepairMaxImageSize
        cl_T_RepairThreshold = FIO.s_RepairThreshold
        cl_T_BundleLimit = FIO.s_BundleLimit


        ' Viewer program paths go straight into the globals rather than into cl_ fields.
        VBG.g_strX9Viewer = FIO.s_strX9Viewer
        VBG.g_strXMLViewer = FIO.s_strXMLViewer
        VBG.g_strTextViewer = FIO.s_strTextViewer

        cl_T_EndorseBankName = FIO.s_EndorseBankName
        cl_T_EndorseBankRouting = FIO.s_EndorseBankRouting
        cl_T_EndorseDAN = FIO.s_EndorseDAN
        cl_T_EndorseDepositName = FIO.s_EndorseDepositName
        cl_T_EndorseFontStyle = FIO.s_EndorseFontStyle
        cl_T_EndorseDrawingOptions = FIO.s_EndorseDrawingOptions
        cl_T_EndorseHeight = FIO.s_EndorseHeight
        cl_T_EndorseWidth = FIO.s_EndorseWidth
        cl_T_EndorseBottom = FIO.s_EndorseBottom
        cl_T_EndorseRight = FIO.s_EndorseRight
        cl_T_BankEndorse = FIO.s_BankEndorse

        ' Exact, case-sensitive "Yes" only, so "yes" or "True" give False.
        If FIO.s_VerifyIRDMode = "Yes" Then
            cl_B_VerifyIRDMode = True
        Else
            cl_B_VerifyIRDMode = False
        End If

        If FIO.s_ConvertImages = "Yes" Then
            cl_B_ConvertImages = True
        Else
            cl_B_ConvertImages = False
        End If

        If FIO.s_RepairImages = "Yes" Then
            cl_B_RepairImages = True
        Else
            cl_B_RepairImages = False
        End If

        If FIO.s_ConvertNonABAtoCredit = "Yes" Then
            cl_B_ConvertNonABAtoCredit = True
        Else
            cl_B_ConvertNonABAtoCredit = False
        End If

        ' Case-insensitive yes or true. The Boolean result is stored in a String field as "True"
        ' or "False".
        If FIO.s_IncludeMicrOnCreditImage.ToUpper = "YES" Or FIO.s_IncludeMicrOnCreditImage.ToUpper = "TRUE" Then
            cl_T_IncludeMicrOnCreditImage = True
        Else
            cl_T_IncludeMicrOnCreditImage = False
        End If

        If FIO.s_UpdateCreditImage.ToUpper = "YES" Or FIO.s_UpdateCreditImage.ToUpper = "TRUE" Then
            cl_T_UpdateCreditImage = True
        Else
            cl_T_UpdateCreditImage = False
        End If

        If FIO.s_IncludeCreditItemInTotal.ToUpper = "YES" Or FIO.s_IncludeCreditItemInTotal.ToUpper = "TRUE" Then
            cl_T_IncludeCreditItemInTotal = True
        Else
            cl_T_IncludeCreditItemInTotal = False
        End If

        If FIO.s_IncludeCreditAmountInTotal.ToUpper = "YES" Or FIO.s_IncludeCreditAmountInTotal.ToUpper = "TRUE" Then
            cl_T_IncludeCreditAmountInTotal = True
        Else
            cl_T_IncludeCreditAmountInTotal = False
        End If

        If FIO.s_IncludeCreditImageInTotal.ToUpper = "YES" Or FIO.s_IncludeCreditImageInTotal.ToUpper = "TRUE" Then
            cl_T_IncludeCreditImageInTotal = True
        Else
            cl_T_IncludeCreditImageInTotal = False
        End If

        cl_T_CreditRouting = FIO.s_CreditRouting
        cl_T_CreditAccountName = FIO.s_CreditAccountName

        ' Same yes/true rule. These two flags tell X9Lib whether to add record 26 and record 28
        ' for the credit.
        If FIO.s_IncludeRecord26.ToUpper = "YES" Or FIO.s_IncludeRecord26.ToUpper = "TRUE" Then
            cl_T_IncludeRecord26 = True
        Else
            cl_T_IncludeRecord26 = False
        End If

        If FIO.s_IncludeRecord28.ToUpper = "YES" Or FIO.s_IncludeRecord28.ToUpper = "TRUE" Then
            cl_T_IncludeRecord28 = True
        Else
            cl_T_IncludeRecord28 = False
        End If

        ' Blank paths leave any existing value in place.
        If Not String.IsNullOrWhiteSpace(FIO.s_CreditFrontImagePath) Then
            cl_T_CreditFrontImagePath = FIO.s_CreditFrontImagePath
        End If

        If Not String.IsNullOrWhiteSpace(FIO.s_CreditRearImagePath) Then
            cl_T_CreditRearImagePath = FIO.s_CreditRearImagePath
        End If

        Return True


    End Function

End Class
