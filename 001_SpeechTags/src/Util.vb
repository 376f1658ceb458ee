Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports System.Collections

Module Util

    ''' <summary>
    ''' Shared by both colour helpers, since instances created in quick succession can share a
    ''' time-based seed.
    ''' </summary>
    Private m_Rnd As New Random

    ''' <summary>
    ''' Saved by switchCursorToBusy; a second call before restoreCursor overwrites it with the wait
    ''' cursor.
    ''' </summary>
    Public crPrev As Cursor

    'Checks whether the user's typed filename has correct syntax
    Public Function IsFilenameValid(ByVal inputFileName As String) As Boolean

        'check for prohibited characters; if any: return false
        Dim cMatch As Match = Regex.Match(inputFileName, "[\\\/\:\*\?\" & Convert.ToChar(34) & "\<\>\|]")

        ' Empty or blank names fail, as do names containing \ / : * ? " < > |.
        If Trim(inputFileName) = "" Or cMatch.Success Then
            Return False
        Else
            Return True
        End If
    End Function

    'get the file's IPTCCaption
    Public Function getFileIPTCCaption(ByVal filePath As String) As String

        Dim fileCaption As String = ""
        ' Any failure gives "", so a missing caption and an unreadable file look the same.
        Try
            Dim allIPTCData As IPTCData.IPTCRecords = IPTCData.IPTCMetaData.FromFile(filePath)
            Dim captionRecord As IPTCData.IPTCRecord = allIPTCData.GetRecord(2, 120)
            If Not captionRecord Is Nothing Then
                fileCaption = captionRecord.StringValue
            Else
                fileCaption = ""
            End If
        Catch ex As Exception
            fileCaption = ""
        End Try

        Return fileCaption

    End Function

    'Check if the file has valid an image extension. return true if it does or false if it doesn't
    Public Function FileHasImageExtension(ByVal path As String) As Boolean

        Dim isImage As Boolean = False

        ' The check ignores case, so "A.JPG" passes but ".jpeg" does not.
        Dim fExt As String = LCase(System.IO.Path.GetExtension(path))

        If fExt = ".jpg" Then isImage = True

        Return isImage

    End Function


    ''' <summary>
    ''' Convert a datetime object into a string timestamp e.g. "20070109125132296" = "2007-01-09 12:51:32.296"
    ''' </summary>
    ''' <param name="inDate"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DateToTimestamp(ByVal inDate As DateTime) As String

        ' Fixed-width fields give 17 digits that sort as text in time order, e.g. 2007-01-09
        ' 12:51:32.296 gives "20070109125132296".
        Return PadLeft(inDate.Year, "0", 4) & _
                    PadLeft(inDate.Month, "0", 2) & _
                    PadLeft(inDate.Day, "0", 2) & _
                    PadLeft(inDate.Hour, "0", 2) & _
                    PadLeft(inDate.Minute, "0", 2) & _
                    PadLeft(inDate.Second, "0", 2) & _
                    PadLeft(inDate.Millisecond, "0", 3)

    End Function

    ''' <summary>
    ''' Pads on the left to maxLen and cuts longer input from the left: ("7", "0", 2) gives "07",
    ''' ("12345", "0", 3) gives "345".
    ''' </summary>
    Public Function PadLeft(ByVal inStr As String, ByVal padChar As String, ByVal maxLen As Integer) As String
        Dim padding As String = ""

        ' An empty pad character would never end the loop below, so only the cut applies.
        If padChar = "" Then
            Return Right(inStr, maxLen)
        End If

        While padding.Length < maxLen
            padding = padChar & padding
        End While

        Return Right(padding & inStr, maxLen)

    End Function

    ''' <summary>
    ''' Sort an array list of objects based on a string property of the objects
    ''' </summary>
    ''' <param name="List">the ArrayList to sort</param>
    ''' <param name="min">minimum index to perform sort from (typically 0)</param>
    ''' <param name="max">maximum index to perform sort to (typically List.Count - 1)</param>
    ''' <param name="propName">The property by which to sort</param>
    ''' <remarks></remarks>
    Public Sub SortObjectCol(ByVal List As ArrayList, ByVal min As Integer, ByVal max As Integer, ByVal propName As String)

        ' In-place bidirectional insertion sort of List(min) to List(max). propName is read by
        ' late binding on every comparison, so each element needs it and its values must support <
        ' and >. Strict comparisons keep equal keys in their original order.
        Dim lastPos, scanPos, movePos As Integer
        Dim t As Object

        While min < max

            lastPos = min - 1
            scanPos = min + 1

            Do While scanPos <= max

                ' An item larger than its right neighbour is carried right past every smaller
                ' item.
                If CallByName(List(scanPos - 1), propName, CallType.Get) > CallByName(List(scanPos), propName, CallType.Get) Then

                    t = List(scanPos - 1)
                    movePos = scanPos

                    Do
                        List(movePos - 1) = List(movePos)
                        movePos = movePos + 1
                    Loop While movePos <= max AndAlso CallByName(List(movePos), propName, CallType.Get) < CallByName(t, propName, CallType.Get)

                    List(movePos - 1) = t
                    lastPos = movePos - 1
                    scanPos = movePos + 1

                Else

                    scanPos = scanPos + 1

                End If

            Loop

            ' Nothing from the last placed item onward is out of order, so max drops below it; if
            ' nothing moved, max falls below min and the loop ends.
            max = lastPos - 1
            lastPos = max + 1
            scanPos = max - 1

            Do While scanPos >= min

                If CallByName(List(scanPos + 1), propName, CallType.Get) < CallByName(List(scanPos), propName, CallType.Get) Then

                    t = List(scanPos + 1)
                    movePos = scanPos

                    Do
                        List(movePos + 1) = List(movePos)
                        movePos = movePos - 1
                    Loop While movePos >= min AndAlso CallByName(List(movePos), propName, CallType.Get) > CallByName(t, propName, CallType.Get)

                    List(movePos + 1) = t
                    lastPos = movePos + 1
                    scanPos = movePos - 1

                Else

                    scanPos = scanPos - 1

                End If

            Loop

            min = lastPos + 1

        End While

    End Sub

    ''' <summary>
    ''' Replaces the selection. Padding is added on a side unless that side's pattern is set and its
    ''' neighbouring character is absent or matches it; the caret ends after txtToInsert, before any
    ''' right padding.
    ''' </summary>
    Public Sub InsertTextInTextbox(ByVal target As TextBox, ByVal txtToInsert As String, ByVal padding As String, ByVal noPadAgainstPatternL As String, ByVal noPadAgainstPatternR As String)
        Dim selStart As Long = target.SelectionStart
        Dim selEnd As Long = selStart + target.SelectionLength
        Dim txtContent As String = target.Text

        Dim leftPart As String
        If selStart > 0 Then
            leftPart = txtContent.Substring(0, selStart)
        Else
            leftPart = ""
        End If

        Dim rightPart As String
        If selEnd < txtContent.Length Then
            rightPart = txtContent.Substring(selEnd, txtContent.Length - selEnd)
        Else
            rightPart = ""
        End If

        If padding <> "" Then
            If noPadAgainstPatternL = "" Then
                leftPart = leftPart & padding
            Else
                If Right(leftPart, 1).Length > 0 AndAlso _
                    Not Regex.Match(Right(leftPart, 1), noPadAgainstPatternL).Success Then
                    leftPart = leftPart & padding
                End If
            End If

            If noPadAgainstPatternR = "" Then
                rightPart = padding & rightPart
            Else
                If Left(rightPart, 1).Length > 0 AndAlso _
                Not Regex.Match(Left(rightPart, 1), noPadAgainstPatternR).Success Then
                    rightPart = padding & rightPart
                End If
            End If
        End If

        target.Text = leftPart & txtToInsert & rightPart
        target.SelectionStart = leftPart.Length + txtToInsert.Length
        target.SelectionLength = 0

    End Sub

    Public Sub DeselectTextInTextbox(ByVal target As TextBox)
        If target.SelectionLength > 0 Then
            target.SelectionStart = target.SelectionStart + target.SelectionLength
            target.SelectionLength = 0
        End If
    End Sub

    Public Sub switchCursorToBusy()
        crPrev = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
    End Sub

    Public Sub restoreCursor()
        Cursor.Current = crPrev
    End Sub

    ''' <summary>
    ''' Collects .jpg paths; on error it shows a message and returns the list as it stands.
    ''' </summary>
    Public Function getImageFilesFromFolderSilent(ByVal fromFolder As String, ByVal includeSubDirs As Boolean) As ArrayList
        'retrieve all images to be processed in a String array
        Dim i As Integer = 0
        Dim fileList As System.IO.FileInfo()
        Dim singleFI As System.IO.FileInfo
        Dim FIList As New ArrayList

        'we currently only accept JPG images.
        Dim fileEndings() As String = {"*.jpg"}
        For Each fileEnding As String In fileEndings
            Try
                If includeSubDirs Then
                    fileList = My.Computer.FileSystem.GetDirectoryInfo(fromFolder).GetFiles(fileEnding, System.IO.SearchOption.AllDirectories)
                Else
                    fileList = My.Computer.FileSystem.GetDirectoryInfo(fromFolder).GetFiles(fileEnding, System.IO.SearchOption.TopDirectoryOnly)
                End If
                For Each singleFI In fileList
                    FIList.Add(singleFI.FullName)
                Next
            Catch ex As Exception
                MessageBox.Show("Problem while looking for files in folder '" & fromFolder & "'. (" & ex.Message.ToString() & ")", "Problem", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return FIList
            End Try
        Next

        Return FIList

    End Function

    ''' <summary>
    ''' Appends to the caller's list, which must not be Nothing; the callback receives each folder
    ''' before it is read.
    ''' </summary>
    Public Sub getImageFilesFromFolderSilentRecursive(ByVal fromFolder As String, ByVal includeSubDirs As Boolean, ByRef imageFilesList As ArrayList, Optional ByVal CurrentFolderUpdateCallbackHandler As ThreadSearch.CurrentFolderUpdateCallback = Nothing)
        'retrieve all images to be processed in a String array
        Dim i As Integer = 0
        Dim fileList As System.IO.FileInfo()
        Dim singleDI As System.IO.DirectoryInfo
        Dim singleFI As System.IO.FileInfo

        Dim fileEndings() As String = {"*.jpg"}

        If Not CurrentFolderUpdateCallbackHandler Is Nothing Then
            CurrentFolderUpdateCallbackHandler.Invoke(fromFolder)
        End If

        ' An error skips the rest of this folder and its subfolders without notice; each
        ' subfolder's call catches its own errors, so siblings are still searched.
        Try

            For Each fileEnding As String In fileEndings
                fileList = My.Computer.FileSystem.GetDirectoryInfo(fromFolder).GetFiles(fileEnding, System.IO.SearchOption.TopDirectoryOnly)
                For Each singleFI In fileList
                    imageFilesList.Add(singleFI.FullName)
                Next
            Next

            If includeSubDirs Then
                'search in each subfolder
                Dim subFolders() As System.IO.DirectoryInfo
                subFolders = My.Computer.FileSystem.GetDirectoryInfo(fromFolder).GetDirectories()
                For Each singleDI In subFolders
                    getImageFilesFromFolderSilentRecursive(singleDI.FullName, includeSubDirs, imageFilesList, CurrentFolderUpdateCallbackHandler)
                Next
            End If
        Catch ex As Exception
            'errors are ignored
        End Try

    End Sub

    ''' <summary>
    ''' Empty input gives "", and Nothing throws on Length.
    ''' </summary>
    Public Function UCaseFirstChar(ByVal inStr As String) As String

        Dim result As String = ""

        If inStr.Length > 1 Then
            result = inStr.Substring(0, 1).ToUpper & inStr.Substring(1, inStr.Length - 1)
        ElseIf inStr.Length > 0 Then
            result = inStr.Substring(0, 1).ToUpper
        End If

        Return result

    End Function

    Public Function LCaseFirstChar(ByVal inStr As String) As String

        Dim result As String = ""

        If inStr.Length > 1 Then
            result = inStr.Substring(0, 1).ToLower & inStr.Substring(1, inStr.Length - 1)
        ElseIf inStr.Length > 0 Then
            result = inStr.Substring(0, 1).ToLower
        End If

        Return result

    End Function

    ''' <summary>
    ''' Uppercase the first character in the string and any first character after punctuation (. ! ? :) plus any amount of spaces or tabs)
    ''' </summary>
    ''' <param name="inStr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function UCaseFirstCharOfAllSentences(ByVal inStr As String) As String
        Dim i As Integer
        Dim result As String = ""
        Dim capitalizeNextAlpha As Boolean = True
        Dim currChar As String = ""

        ' Only ASCII letters are raised. Spaces and tabs keep a pending capital and other
        ' characters cancel it, so 'ok. "no"' becomes 'Ok. "no"'.
        For i = 0 To inStr.Length - 1
            currChar = inStr.Substring(i, 1)

            'if the current char is the first alphabetical char after a punctuation mark AND 'uppercase requested: uppercase it
            If capitalizeNextAlpha AndAlso Regex.Match(currChar, "[a-zA-Z]").Success Then
                currChar = currChar.ToUpper
                capitalizeNextAlpha = False
            End If

            'if the char is a punctuation mark, set the flag for capitalizing the next alpha
            If Regex.Match(currChar, "[\.\?\:\!]").Success Then
                capitalizeNextAlpha = True

                'handle ellipsis - if the current char is a dot (.) and the previous two chars were dots
                If currChar = "." Then
                    ' The third dot of "..." clears the flag so text after an ellipsis keeps its
                    ' case; i > 1 keeps Substring in range.
                    If i > 1 AndAlso _
                        inStr.Substring(i - 2, 3) = "..." Then
                        capitalizeNextAlpha = False
                    End If
                End If
            ElseIf Regex.Match(currChar, "[\ \t]").Success Then
                'if the char is a space or tab, forward this to the next char
            Else
                'char is not a alphabetic, doesn't trigger an Uppercase of the first char following a punctuation mark.
                capitalizeNextAlpha = False
            End If

            result = result & currChar
        Next

        Return result

    End Function

    ''' <summary>
    ''' Add a period to the end of the string if there's no punctuation mark at the end
    ''' </summary>
    ''' <param name="inStr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AddPeriodToEndIfMissing(ByVal inStr As String) As String
        Dim i As Integer, lastAddedCharIndex As Integer
        Dim result As String = inStr

        lastAddedCharIndex = -1

        'find the last Char in the string
        For i = inStr.Length - 1 To 0 Step -1
            Dim currChar As String = inStr.Substring(i, 1)
            ' Only spaces are skipped and only a dot counts as an ending, so a trailing tab counts
            ' as text and "Done!" becomes "Done!.".
            If currChar = " " Then
                'a white space is not counted as the last visible char in the string. Forward this to the previous char.
                Continue For
            ElseIf currChar = "." Then
                'the last visible char is a dot (.). There's no need to extend the string with a dot.
                Exit For
            Else
                'the last visible char is not a white space nor a dot (.). Add a period to the end.
                lastAddedCharIndex = i + 1
                Exit For
            End If
        Next

        'check if a Char must be added
        If lastAddedCharIndex > -1 Then
            Dim leftPart As String = ""
            Dim rightPart As String = ""
            If inStr.Length > 0 Then
                ' The period goes after the last non-space character, so "ok  " becomes "ok.  ".
                ' Empty or all-space input is returned unchanged.
                leftPart = inStr.Substring(0, lastAddedCharIndex)
                rightPart = inStr.Substring(lastAddedCharIndex, inStr.Length - lastAddedCharIndex)
                result = leftPart + "." + rightPart
            End If
        End If

        Return result

    End Function

    Public Sub AddPeriodToEndIfMissingToTextBox(ByVal target As TextBox)
        Dim selStart As Integer, oldText As String
        ' Assigning Text resets the caret, so its position is read first.
        selStart = target.SelectionStart

        oldText = target.Text

        target.Text = AddPeriodToEndIfMissing(target.Text)

        ' The text is one character longer only when a period was inserted, and then the caret
        ' moves one place right.
        If oldText.Length = target.Text.Length - 1 Then
            'a period was added
            target.SelectionStart = selStart + 1
        Else
            target.SelectionStart = selStart
        End If

    End Sub

    Public Function RandomQBColor() As Drawing.Color
        Dim c As Integer

        c = m_Rnd.Next(0, 15)

        ' Next(0, 15) yields 0 to 14, so QBColor 15 is never picked; adding &HFF000000 sets alpha
        ' to 255.
        Return Drawing.Color.FromArgb(QBColor(c) + &HFF000000)

    End Function

    Public Function RandomRGBColor() As Drawing.Color

        ' Channels fall in 50 to 149, since Next excludes its upper bound.
        Return Drawing.Color.FromArgb(255, m_Rnd.Next(50, 150), m_Rnd.Next(50, 150), m_Rnd.Next(50, 150))

    End Function

    ''' <summary>
    ''' Mode 1 replaces all matches ignoring case, finding indexes in uppercased copies and editing
    ''' the original; other modes use case-sensitive String.Replace.
    ''' </summary>
    Public Function CReplace(ByVal strExpression As String, ByVal strSearch As String, ByVal strReplace As String, ByVal intMode As Integer) As String

        If intMode = 1 Then
            Dim newSUCstrExpression As String = strExpression.ToUpper
            Dim newSUCstrSearch As String = strSearch.ToUpper

            Dim foundIx As Long = newSUCstrExpression.IndexOf(newSUCstrSearch)

            If foundIx >= 0 Then
                'found item; replace and continue
                newSUCstrExpression = strExpression.Remove(foundIx, strSearch.Length)
                newSUCstrExpression = newSUCstrExpression.Insert(foundIx, strReplace)

                ' Each call searches from the start, so strSearch must not be empty and strReplace
                ' must not contain it ignoring case, or the recursion never ends.
                Return CReplace(newSUCstrExpression, strSearch, strReplace, intMode)


            Else
                'not found; return original string
                Return strExpression
            End If

        Else
            Return strExpression.Replace(strSearch, strReplace)
        End If

    End Function

    ''' <summary>
    ''' Get the contents of a text file
    ''' </summary>
    ''' <param name="FullPath"></param>
    ''' <param name="ErrInfo">an describer string will be passed out within this parameter in case of error</param>
    ''' <returns>returns File Contents as a String</returns>
    ''' <remarks></remarks>
    Public Function GetFileContents(ByVal FullPath As String, Optional ByRef ErrInfo As String = "") As String
        ' Loads file into string and returns the string.

        Dim strContents As String
        Dim objReader As System.IO.StreamReader

        ' On failure ErrInfo gets the message and "" is returned, the same as for an empty file.
        Try
            objReader = New System.IO.StreamReader(FullPath)
            strContents = objReader.ReadToEnd()
            objReader.Close()
            Return strContents
        Catch Ex As Exception
            ErrInfo = Ex.Message
            Return ""
        End Try

    End Function

    Public Function AppPath() As String
        Return AppDomain.CurrentDomain.BaseDirectory
    End Function

    Public Function GetEpochTime() As Long
        Dim stm As DateTime = DateTime.Now
        Dim testDate = Convert.ToDateTime("1/1/1970 8:00:00 AM")
        Dim t As TimeSpan
        Dim seconds As Long

        t = stm.Subtract(testDate)

        ' Counts whole seconds since 1 January 1970 08:00 on the local clock, dropping
        ' milliseconds: 1 day 2 h 3 min 4 s gives ((24+2)*60+3)*60+4 = 93784.
        seconds = ((t.Days * 24 + t.Hours) * 60 + t.Minutes) * 60 + t.Seconds

        Return seconds
    End Function

End Module
