' Runs an X9 file through a chain of passes, each with its own work subfolder under the shared
' instance's working directory. First, a fresh instance writes a copy without the record 61 items.
' Next, an optional fresh instance removes the records named in inputData. Last, the shared
' instance converts to the destination record 61 version, and the result is balanced. Each pass's
' destination file is the next pass's input, and messages build up one line per step. The credit
' images are copied into the convert folder first, and the shared instance's folder and
' destination are put back in Finally.
Imports System.IO
Imports MelsaRia.X9Lib
Imports System.Text

Public Class ConvertWithCreditRecord
    Private _x9Lib As X9Lib
    Private _creditFrontImagePath As String
    Private _creditRearImagePath As String
    Public Sub New(x9Lib As X9Lib, creditFrontImagePath As String, creditRearImagePath As String)
        _x9Lib = x9Lib
        _creditFrontImagePath = creditFrontImagePath
        _creditRearImagePath = creditRearImagePath
    End Sub
    ''' <summary>
    ''' Returns the last library result. A positive code from a convert pass comes back negated, for
    ''' example 3 becomes -3, and an exception returns 1.
    ''' </summary>
    Public Function ParseCreditRecordAndConvert(ByVal fileName As String, encoding As X9CharType, byteOrder As X9ByteOrder, tifByteOrder As X9ByteOrder, convertImages As Boolean, nonABAtoCredit As Boolean, inputData As String, ByRef data As String, ByRef length As Int32, ByRef message As String) As X9Result
        Dim returned As Global.MelsaRia.X9Lib.X9Result
        Dim fName As String = Path.GetFileName(fileName)
        Dim folder As String = _x9Lib.WorkingDirectory
        Dim delCreditFolder As String = Path.Combine(folder, "WorkDelCredit")
        ' CreateDirectory does nothing if the folder already exists, so reruns reuse the same
        ' folders.
        Directory.CreateDirectory(delCreditFolder)
        Dim delRecsFolder As String = Path.Combine(folder, "WorkDelRecs")
        Directory.CreateDirectory(delRecsFolder)
        Dim convertFolder As String = Path.Combine(folder, "WorkConvert")
        Directory.CreateDirectory(convertFolder)

        ' This runs before Try, so a failed copy returns before the shared instance is changed.
        If Not CopyCreditImage(convertFolder) Then
            message = String.Format("Cannot copy credit front and/or rear image to working folder {0}", convertFolder)
            Return X9Result.InvalidParameters
        End If

        ' The shared instance gets its own folder and destination back when this returns.
        Dim callerDestination As String = _x9Lib.DestinationFile
        Try
        ' Defaults the final output to the working directory plus the source name. For example,
        ' input C:\in\a.x9 with working directory W gives W\a.x9, which the balance step then
        ' reads.
        If String.IsNullOrWhiteSpace(_x9Lib.DestinationFile) Then
            _x9Lib.DestinationFile = Path.Combine(_x9Lib.WorkingDirectory, fName)
        End If

        Dim deleteLib = New X9Lib()
        deleteLib.WorkingDirectory = delCreditFolder
        ' With no strip pass, the delete output goes straight to the convert folder. Otherwise it
        ' goes to WorkDelRecs for the strip pass to read.
        If Not String.IsNullOrWhiteSpace(inputData) Then
            deleteLib.DestinationFile = Path.Combine(delRecsFolder, fName)
        Else
            deleteLib.DestinationFile = Path.Combine(convertFolder, fName)
        End If

        returned = deleteLib.Delete61Items(fileName, encoding, byteOrder, tifByteOrder)
        If (returned <> X9Result.Success) Then
            message = String.Format("Record 61 items not deleted from file {0}. Error is {1}.", fileName, returned)
            ' This return is inside Try, so Finally still restores the shared instance.
            Return returned
        End If

        message = String.Format("Record 61 Items deleted from file {0} successfully.", fileName)

        Dim fileToConvert As String = deleteLib.DestinationFile

        If Not String.IsNullOrWhiteSpace(inputData) Then
            Dim stripLib As New X9Lib()
            stripLib.WorkingDirectory = delRecsFolder
            stripLib.DestinationFile = Path.Combine(convertFolder, fName)

            returned = stripLib.ConvertFrom937Ex(fileToConvert, encoding, byteOrder, tifByteOrder, convertImages, nonABAtoCredit, inputData, data, length)
            ' Positive results count as failures here, and zero counts as success.
            If returned > 0 Then
                message = String.Format("{0}{1}X9 convert to remove records {2} returned error {3}. {4}", message, Environment.NewLine, inputData, returned, data)
                Return -returned
            End If
            If returned = X9Result.Success Then
                message = String.Format("{0}{1}X9 convert to remove records completed successfully. {2}.", message, Environment.NewLine, data)
            End If
            fileToConvert = stripLib.DestinationFile
        End If
        ' Cleared so the final conversion does not apply the record removal a second time.
        inputData = String.Empty
        ' A version of "0" or blank skips the final conversion and the balance. The file is then
        ' left in the convert folder, and the earlier pass's result is returned.
        If Not _x9Lib.VersionDestRecord61 = "0" And Not String.IsNullOrWhiteSpace(_x9Lib.VersionDestRecord61) Then
            ' Points the shared instance at the folder holding the copied front61.tif and
            ' back61.tif.
            _x9Lib.WorkingDirectory = convertFolder
            returned = _x9Lib.ConvertFrom937Ex(fileToConvert, encoding, byteOrder, tifByteOrder, convertImages, nonABAtoCredit, inputData, data, length)
            If returned > 0 Then
                message = String.Format("{0}{1}X9 convert to destination format {2} returned error {3}. {4}", message, Environment.NewLine, _x9Lib.VersionDestRecord61, returned, data)
                Return -returned
            End If
            If returned = X9Result.Success Then
                message = String.Format("{0}{1}X9 convert to destination format {2} records completed successfully. {3}", message, Environment.NewLine, _x9Lib.VersionDestRecord61, data)

                Dim balanceLib = New X9Lib() With {.WorkingDirectory = _x9Lib.WorkingDirectory}
                ' A failed balance is only reported in the message, but its code becomes the
                ' return value.
                returned = balanceLib.Balance(_x9Lib.DestinationFile)
                If (returned <> X9Result.Success) Then
                    message = String.Format("{0}{1}Final converted file {2} failed balance operation. Error {3}.", message, Environment.NewLine, _x9Lib.DestinationFile, returned)
                Else
                    message = String.Format("{0}{1}Final converted file {2} balanced successfully.", message, Environment.NewLine, _x9Lib.DestinationFile)
                End If
            End If
        End If

        Catch ex As Exception
            ' Any exception from a pass is reported as result 1 with its message.
            returned = 1
            message = String.Format("An exception occurred attempting to convert file with credit record {0}. Error: {1}", fileName, ex.Message)
        Finally
            _x9Lib.WorkingDirectory = folder
            _x9Lib.DestinationFile = callerDestination
        End Try
        Return returned
    End Function

    Private Function CopyCreditImage(toFolder As String) As Boolean
        Try
            If Not String.IsNullOrWhiteSpace(_creditFrontImagePath) Then
                ' The copy overwrites, so a stale image from an earlier run is replaced. A blank
                ' path skips its copy, and any copy error makes the method return False.
                File.Copy(_creditFrontImagePath, String.Format("{0}\{1}", toFolder, "front61.tif"), True)
            End If
            If Not String.IsNullOrWhiteSpace(_creditRearImagePath) Then
                File.Copy(_creditRearImagePath, String.Format("{0}\{1}", toFolder, "back61.tif"), True)
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
