''' <summary>
''' Holds options as string values keyed by registry value name under
''' HKCU\Software\Gartelor\RssReader. The "Expanded" value is kept apart in arrayKeyData.
''' </summary>
Public Class C_RegistryEdit
    Inherits Hashtable


    ''' <summary>
    ''' Feed titles marked as expanded, in insertion order; saved as one comma-joined registry value
    ''' and capped at 50 on load.
    ''' </summary>
    Public arrayKeyData As New ArrayList

    ''' <summary>
    ''' Rebuilds the option table and arrayKeyData from the registry, creating the key if it is
    ''' absent; returns False if anything throws, keeping whatever was loaded before the failure.
    ''' </summary>
    Public Function F_LoadKeys() As Boolean
        Dim bSuccess As Boolean = False
        Dim regkey As Microsoft.Win32.RegistryKey = Nothing
        Try
            Clear()
            arrayKeyData.Clear()

            Dim bWritePriorities As Boolean = False
            regkey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Gartelor\RssReader")

            If regkey IsNot Nothing Then
                For Each Keyvalue As String In regkey.GetValueNames()
                    If Keyvalue.Equals("Expanded") Then
                        S_LoadExpanded(CType(regkey.GetValue(Keyvalue, ""), String))
                    Else
                        Add(Keyvalue, regkey.GetValue(Keyvalue, ""))
                    End If
                Next
            End If

            regkey.Close()
            bSuccess = True
        Catch ex As Exception
            If regkey IsNot Nothing Then regkey.Close()
        End Try

        Return bSuccess

    End Function

    'if the key isn't there then this function will return the txtString or empty string
    Public Function getStringOption(ByVal strName As String, Optional ByVal strDef As String = "") As String
        ' IIf evaluates both branches, so Item(strName) is read even for a missing key; Hashtable
        ' gives Nothing there and strDef is chosen.
        Return CStr(IIf(ContainsKey(strName), Item(strName), strDef))
    End Function

    Public Function getIntOption(ByVal strName As String, Optional ByVal nDef As Integer = 0) As Integer
        Dim iReturn As Integer = nDef

        If ContainsKey(strName) Then
            ' Text that is not numeric, such as "abc", falls back to nDef instead of throwing;
            ' "12" yields 12.
            If IsNumeric(Item(strName)) Then
                iReturn = CInt(Me.Item(strName))
            End If
        End If

        Return iReturn
    End Function

    Public Function getBooleanOption(ByVal strName As String, Optional ByVal bdef As Boolean = False) As Boolean
        Dim bReturn As Boolean = bdef

        Try
            ' A missing key gives Nothing and keeps bdef; text CBool cannot convert, such as
            ' "yes", throws, is swallowed and also keeps bdef.
            If Not Me.Item(strName) Is Nothing Then

                bReturn = CBool(Item(strName))
            End If
        Catch ex As Exception
        End Try

        Return bReturn
    End Function


    '//
    '// here we just push the stuff into the options list
    '//
    ' S_AddKeyValue Methods
    Public Overloads Sub S_AddKeyValue(ByVal sName As String, ByVal sValue As String)
        ' Overwrites an existing name rather than calling Add, which throws on a duplicate key.
        If Contains(sName) Then
            Me.Item(sName) = sValue
        Else
            Add(sName, sValue)
        End If
    End Sub

    Public Overloads Sub S_AddKeyValue(ByVal sName As String, ByVal bValue As Boolean)
        ' Stored as text, so CStr(True) gives "True", which getBooleanOption converts back.
        S_AddKeyValue(sName, CStr(bValue))
    End Sub

    Public Overloads Sub S_AddKeyValue(ByVal sName As String, ByVal nValue As Integer)
        S_AddKeyValue(sName, CStr(nValue))
    End Sub

    Public Sub S_SaveKeys()
        Dim regkey As Microsoft.Win32.RegistryKey = Nothing
        Try
            Dim bWritePriorities As Boolean = False
            regkey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Gartelor\RssReader")

            If regkey IsNot Nothing Then
                For Each de As DictionaryEntry In Me
                    ' Each option is written as a value under its own name; nothing here deletes
                    ' registry values whose names are no longer in the table.
                    regkey.SetValue(CType(de.Key, String), CType(de.Value, String))
                Next
            End If

            ' Written after the loop, so this value replaces any "Expanded" entry that was added
            ' to the table itself.
            regkey.SetValue("Expanded", F_GetExpanded())
            regkey.Close()

        Catch ex As Exception
            If regkey IsNot Nothing Then regkey.Close()
        End Try
    End Sub

#Region "Open and closed feeds"
    Private Sub S_LoadExpanded(ByVal strExpanded As String)

        If strExpanded.Length > 0 Then
            ' "A,B,C" adds three titles; the length check matters because splitting an empty
            ' string would add one empty title.
            arrayKeyData.AddRange(strExpanded.Split(","c))
        End If

        ' Removing from index 0 drops the oldest titles first, so 53 stored titles leave the last
        ' 50.
        While arrayKeyData.Count > 50
            arrayKeyData.RemoveAt(0)
        End While
    End Sub

    Public Function F_GetExpanded() As String
        Dim enumExpanded As IEnumerator
        Dim str As String = ""
        enumExpanded = arrayKeyData.GetEnumerator

        ' Produces "A,B,C", the same form S_LoadExpanded splits on the next load.
        While enumExpanded.MoveNext
            If str.Length > 0 Then
                str += ","
            End If
            str += CStr(enumExpanded.Current)
        End While

        Return str
    End Function

    Public Sub S_AddExpanded(ByVal strFeedTitle As String)
        ' The Contains check keeps titles unique, so expanding a feed repeatedly does not grow the
        ' list.
        If Not arrayKeyData.Contains(strFeedTitle) Then
            arrayKeyData.Add(strFeedTitle)
        End If
    End Sub

    Public Sub S_DelExpanded(ByVal strFeedTitle As String)
        If arrayKeyData.Contains(strFeedTitle) Then
            arrayKeyData.Remove(strFeedTitle)
        End If
    End Sub

    Public Function F_IsExpanded(ByVal strFeedTitle As String) As Boolean
        Return arrayKeyData.Contains(strFeedTitle)
    End Function
#End Region

End Class
