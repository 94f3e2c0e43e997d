' Stores and reads application settings either in an XML document held in memory or under the
' current user's registry hive, chosen by the shared ConfigType switch. The typed public Get and
' Set methods convert values to and from text and pass them to private XML or registry workers.
' Each worker turns a BaseKeys section, an optional subkey and a property name into a path through
' its own BuildSubKey overload. The ConfigFile setter must run before XML access, since it creates
' or loads the document, and XML changes stay in memory until Flush saves them. Failures are
' reported through goLog and become defaults, empty results, Nothing or False instead of being
' thrown.
Imports Normeto.BaseClasses
Imports Normeto.Debugging
Imports Microsoft.Win32
Imports System.IO
Imports System.Text
Imports System.Xml.XPath

''' <summary>
''' Holds only shared members, so every caller in the process sees the same backend choice, document
''' and file path.
''' </summary>
Public Class Registry
    ''' <summary>
    ''' The settings document used by every XML method. It stays Nothing until the ConfigFile setter
    ''' loads a file. Until then, XML reads fail inside their Try blocks and return their defaults,
    ''' and writes return False.
    ''' </summary>
    Shared poXDoc As XDocument
    ''' <summary>
    ''' Captured once when the class is first used. While a debugger is attached, registry paths use
    ''' the "NormetoIDE" root, so debug runs read and write a separate tree from normal runs.
    ''' </summary>
    Shared pbIsIDE As Boolean = System.Diagnostics.Debugger.IsAttached
    ''' <summary>
    ''' Product name placed in every registry path by the registry BuildSubKey, so each product
    ''' writes to its own tree.
    ''' </summary>
    Shared psApplicationName As String = My.Application.Info.ProductName.ToString
    ''' <summary>
    ''' Backend switch read by each public router. XML is the starting choice, and a successful
    ''' ConfigFile set forces it back to XML.
    ''' </summary>
    Shared piConfigType As ConfigTypes = ConfigTypes.XML
    ''' <summary>
    ''' Full path of the loaded XML file and the target Flush saves to; empty until the setter
    ''' succeeds.
    ''' </summary>
    Shared psConfigFile As String = ""
    ''' <summary>
    ''' The part of psConfigFile after its last backslash, exposed through ConfigFileName.
    ''' </summary>
    Shared psConfigFileName As String = ""
    ''' <summary>
    ''' Setting Registry sends every public Get, Set and Delete to HKEY_CURRENT_USER. The loaded XML
    ''' document is kept untouched and is used again if the switch returns to XML.
    ''' </summary>
    Shared Property ConfigType() As ConfigTypes
        <DebuggerStepThrough()> Get
            Return piConfigType
        End Get
        <DebuggerStepThrough()> Set(value As ConfigTypes)
            piConfigType = value
        End Set
    End Property
    ''' <summary>
    ''' Set as full path/file with .xml ext
    ''' </summary>
    Shared Property ConfigFile() As String
        <DebuggerStepThrough()> Get
            Return psConfigFile
        End Get
        Set(value As String)
            ' A missing file gets a new skeleton before it is loaded, and an existing file is
            ' loaded unchanged. A value with no backslash makes LastIndexOf return -1, so
            ' Substring throws. The catch then leaves the previous file and document in place.
            Try

                If Not File.Exists(value) Then
                    If Not Directory.Exists(value.Substring(0, value.LastIndexOf("\"c))) Then
                        Directory.CreateDirectory(value.Substring(0, value.LastIndexOf("\"c)))
                    End If

                    Dim lsFileVersion As String
                    Dim loFile As StringBuilder
                    With My.Application.Info.Version
                        lsFileVersion = String.Format("{0}.{1}.{2}.{3}", .Major.ToString("00"), .Minor.ToString("00"), .Build.ToString("00"), .Revision.ToString())
                    End With
                    loFile = New StringBuilder
                    ' The sections give every BaseKeys value an existing element: Application,
                    ' User, System with its Forms and Debug children, and the top-level Forms.
                    ' Other maps to the root itself.
                    loFile.AppendLine("<?xml version=""1.0"" encoding=""UTF-8""?>")
                    loFile.AppendLine("<Normeto Application=""" & My.Application.Info.Title & """ FileVersion=""" & lsFileVersion & """ Created=""" & DateTime.Now.ToString("MM-dd-yyyy") & """>")
                    loFile.AppendLine(vbTab & "<Application></Application>")
                    loFile.AppendLine(vbTab & "<User></User>")
                    loFile.AppendLine(vbTab & "<System>")
                    loFile.AppendLine(vbTab & vbTab & "<Database></Database>")
                    loFile.AppendLine(vbTab & vbTab & "<Update></Update>")
                    loFile.AppendLine(vbTab & vbTab & "<Forms></Forms>")
                    loFile.AppendLine(vbTab & vbTab & "<Debug></Debug>")
                    loFile.AppendLine(vbTab & "</System>")
                    loFile.AppendLine(vbTab & "<Forms></Forms>")
                    loFile.AppendLine("</Normeto>")
                    ' The skeleton is written to disk at once, so the file exists even if Flush
                    ' never runs.
                    Call File.WriteAllText(value, loFile.ToString)
                End If

                ' Loading replaces poXDoc, so unsaved changes to a document loaded earlier are
                ' lost unless Flush ran first.
                piConfigType = ConfigTypes.XML
                psConfigFile = value
                psConfigFileName = psConfigFile.Substring(psConfigFile.LastIndexOf("\"c) + 1)
                poXDoc = System.Xml.Linq.XDocument.Load(psConfigFile)

            Catch ex As Exception
                goLog.StartStopProc("Registry.ConfigFile.Set()", "", ex, ErrorState.Notification, True)
                If gbIsIDE Then Stop
            End Try
        End Set
    End Property
    Shared ReadOnly Property ConfigFileName() As String
        <DebuggerStepThrough()> Get
            Return psConfigFileName
        End Get
    End Property
    ''' <summary>
    ''' Returns the stored text, or sDefault when the property is missing. An element or value that
    ''' exists but is empty returns "" instead of sDefault.
    ''' </summary>
    <DebuggerStepThrough()> Public Shared Function GetKey(ByVal sProperty As String, Optional ByVal sDefault As String = "", Optional ByVal sSubKey As String = "", _
            Optional ByVal eBaseKey As BaseKeys = BaseKeys.Application) As String
        Try
            If piConfigType = ConfigTypes.Registry Then
                Return GetKeyReg(sProperty, sDefault, sSubKey, eBaseKey)
            Else
                Return GetKeyXML(sProperty, sDefault, sSubKey, eBaseKey)
            End If
        Catch ex As Exception
            goLog.StartStopProc(String.Format("Registry.GetKey({0},{1},{2},{3})", sProperty, sDefault, sSubKey, eBaseKey), "", ex, ErrorState.Medium, False)
            If gbIsIDE Then Debugger.Break()
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' The default is passed to the worker as text, so a missing key gives iDefault back after
    ''' conversion. Stored text that is not an integer makes Convert.ToInt32 throw, and the catch
    ''' returns 0, not iDefault.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Function GetKeyI(ByVal sProperty As String, Optional ByVal iDefault As Integer = 0, Optional ByVal sSubKey As String = "", _
            Optional ByVal eBaseKey As BaseKeys = BaseKeys.Application) As Integer
        Try
            If piConfigType = ConfigTypes.Registry Then
                Return Convert.ToInt32(GetKeyReg(sProperty, iDefault.ToString(), sSubKey, eBaseKey))
            Else
                Return Convert.ToInt32(GetKeyXML(sProperty, iDefault.ToString(), sSubKey, eBaseKey))
            End If
        Catch ex As Exception
            goLog.StartStopProc(String.Format("Registry.GetKeyI({0},{1},{2},{3})", sProperty, iDefault, sSubKey, eBaseKey), "", ex, ErrorState.Medium, False)
            If gbIsIDE Then Debugger.Break()
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Booleans are stored as "1" or "0" because Convert.ToByte(True) is 1, which matches SetKeyB.
    ''' Any nonzero integer reads as True. Text such as "True" fails Convert.ToInt32, and the catch
    ''' returns False.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Function GetKeyB(ByVal sProperty As String, Optional ByVal bDefault As Boolean = False, Optional ByVal sSubKey As String = "", _
            Optional ByVal eBaseKey As BaseKeys = BaseKeys.Application) As Boolean
        Try
            If piConfigType = ConfigTypes.Registry Then
                Return Convert.ToBoolean(Convert.ToInt32(GetKeyReg(sProperty, Convert.ToByte(bDefault).ToString(), sSubKey, eBaseKey)))
            Else
                Return Convert.ToBoolean(Convert.ToInt32(GetKeyXML(sProperty, Convert.ToByte(bDefault).ToString(), sSubKey, eBaseKey)))
            End If
        Catch ex As Exception
            goLog.StartStopProc(String.Format("Registry.GetKeyB({0},{1},{2},{3})", sProperty, bDefault, sSubKey, eBaseKey), "", ex, ErrorState.Medium, False)
            If gbIsIDE Then Debugger.Break()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The default is text so that a caller can give no default at all. A missing key with an empty
    ''' default then gives Date.MinValue.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Function GetKeyDT(ByVal sProperty As String, Optional ByVal sdtDefault As String = "", Optional ByVal sSubKey As String = "", _
            Optional ByVal eBaseKey As BaseKeys = BaseKeys.Application) As DateTime

        Try
            Dim lsStyle As String = ""

            If piConfigType = ConfigTypes.Registry Then
                lsStyle = GetKeyReg(sProperty, sdtDefault, sSubKey, eBaseKey)
            Else
                lsStyle = GetKeyXML(sProperty, sdtDefault, sSubKey, eBaseKey)
            End If

            ' Reached only when the worker returned empty text. A missing key with a non-empty
            ' default skips this branch, because the worker already returned that default as
            ' lsStyle, and it is parsed below.
            If lsStyle = "" Then
                If sdtDefault = "" Then
                    Return Date.MinValue
                Else
                    Return Convert.ToDateTime(sdtDefault)
                End If
            Else
                ' The date-only form written by SetKeyDT is read back with the same month-first
                ' pattern. Other text is parsed in the current culture, so a value written under
                ' one culture may not parse under another.
                Dim ldtValue As DateTime
                If DateTime.TryParseExact(lsStyle, "MM/dd/yyyy", System.Globalization.CultureInfo.CurrentCulture, System.Globalization.DateTimeStyles.None, ldtValue) Then Return ldtValue
                Return Convert.ToDateTime(lsStyle)
            End If

        Catch ex As Exception
            goLog.StartStopProc(String.Format("Registry.GetKeyDT({0},{1},{2},{3})", sProperty, sdtDefault, sSubKey, eBaseKey), "", ex, ErrorState.Medium, False)
            If gbIsIDE Then Debugger.Break()
            Return Date.MinValue 'No, don't want a valid date, save to blank if needed
        End Try
    End Function
    ''' <summary>
    ''' Reads the stored integer and converts it to the enum T. Enum.ToObject does not check that
    ''' the number is a defined member, so flag combinations and unknown numbers pass through. T
    ''' must be an enum type.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Function GetKeyE(Of T As Structure)(ByVal sProperty As String, Optional ByVal iDefault As Integer = 0, Optional ByVal sSubKey As String = "", _
            Optional ByVal eBaseKey As BaseKeys = BaseKeys.Application) As T

        Try
            Dim liFontStyle As Integer = 0

            If piConfigType = ConfigTypes.Registry Then
                liFontStyle = Convert.ToInt32(GetKeyReg(sProperty, iDefault.ToString(), sSubKey, eBaseKey))
            Else
                liFontStyle = Convert.ToInt32(GetKeyXML(sProperty, iDefault.ToString(), sSubKey, eBaseKey))
            End If
            Return CType([Enum].ToObject(GetType(T), liFontStyle), T)

        Catch ex As Exception
            goLog.StartStopProc(String.Format("Registry.GetKeyE({0}({1},{2},{3},{4})", "T", sProperty, iDefault, sSubKey, eBaseKey), "", ex, ErrorState.Medium, False)
            If gbIsIDE Then Debugger.Break()
            Return CType([Enum].ToObject(GetType(T), 0), T)
        End Try
    End Function
    ''' <summary>
    ''' Single text is parsed with the current culture's decimal separator, the same one SetKeyS
    ''' writes with. A value saved under one culture may therefore misread or fail under another,
    ''' and failure returns 0.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Function GetKeyS(ByVal sProperty As String, Optional ByVal iDefault As Single = 0, Optional ByVal sSubKey As String = "", _
            Optional ByVal eBaseKey As BaseKeys = BaseKeys.Application) As Single
        Try
            If piConfigType = ConfigTypes.Registry Then
                Return Convert.ToSingle(GetKeyReg(sProperty, iDefault.ToString(), sSubKey, eBaseKey))
            Else
                Return Convert.ToSingle(GetKeyXML(sProperty, iDefault.ToString(), sSubKey, eBaseKey))
            End If
        Catch ex As Exception
            goLog.StartStopProc(String.Format("Registry.GetKeyS({0},{1},{2},{3})", sProperty, iDefault, sSubKey, eBaseKey), "", ex, ErrorState.Medium, False)
            If gbIsIDE Then Debugger.Break()
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Returns the worker's result. There is no Try here, so the workers' own catches produce the
    ''' False result. With XML the change lives only in poXDoc until Flush.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Function SetKey(ByVal sProperty As String, ByVal sValue As String, Optional ByVal sSubKey As String = "", _
                                  Optional ByVal eBaseKey As BaseKeys = BaseKeys.Application) As Boolean
        If piConfigType = ConfigTypes.Registry Then
            Return SetKeyReg(sProperty, sValue, sSubKey, eBaseKey)
        Else
            Return SetKeyXML(sProperty, sValue, sSubKey, eBaseKey)
        End If
    End Function
    <DebuggerStepThrough()> _
    Public Shared Function SetKeyI(ByVal sProperty As String, ByVal iValue As Integer, Optional ByVal sSubKey As String = "", _
                                   Optional ByVal eBaseKey As BaseKeys = BaseKeys.Application) As Boolean
        If piConfigType = ConfigTypes.Registry Then
            Return SetKeyReg(sProperty, iValue.ToString(), sSubKey, eBaseKey)
        Else
            Return SetKeyXML(sProperty, iValue.ToString(), sSubKey, eBaseKey)
        End If
    End Function
    ''' <summary>
    ''' Writes "1" or "0" so that GetKeyB's integer conversion can read the value back.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Function SetKeyB(ByVal sProperty As String, ByVal bValue As Boolean, Optional ByVal sSubKey As String = "", _
                                   Optional ByVal eBaseKey As BaseKeys = BaseKeys.Application) As Boolean
        If piConfigType = ConfigTypes.Registry Then
            Return SetKeyReg(sProperty, Convert.ToByte(bValue).ToString(), sSubKey, eBaseKey)
        Else
            Return SetKeyXML(sProperty, Convert.ToByte(bValue).ToString(), sSubKey, eBaseKey)
        End If
    End Function
    ''' <summary>
    ''' With bFilterTime the time is dropped and the date is written as two-digit month, two-digit
    ''' day and four-digit year, the pattern GetKeyDT tries first. Otherwise the full
    ''' current-culture text is written. eBaseKey comes after bFilterTime here, unlike the other
    ''' methods, which matters for positional callers.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Function SetKeyDT(ByVal sProperty As String, ByVal dtValue As DateTime, Optional ByVal sSubKey As String = "", _
                                    Optional ByVal bFilterTime As Boolean = True, Optional ByVal eBaseKey As BaseKeys = BaseKeys.Application) As Boolean
        If piConfigType = ConfigTypes.Registry Then

            If bFilterTime Then
                Return SetKeyReg(sProperty, dtValue.ToString("MM/dd/yyyy"), sSubKey, eBaseKey)
            Else
                Return SetKeyReg(sProperty, dtValue.ToString(), sSubKey, eBaseKey)
            End If
        Else
            If bFilterTime Then
                Return SetKeyXML(sProperty, dtValue.ToString("MM/dd/yyyy"), sSubKey, eBaseKey)
            Else
                Return SetKeyXML(sProperty, dtValue.ToString(), sSubKey, eBaseKey)
            End If
        End If
    End Function
    <DebuggerStepThrough()> _
    Public Shared Function SetKeyS(ByVal sProperty As String, ByVal iValue As Single, Optional ByVal sSubKey As String = "", _
                                   Optional ByVal eBaseKey As BaseKeys = BaseKeys.Application) As Boolean
        If piConfigType = ConfigTypes.Registry Then
            Return SetKeyReg(sProperty, iValue.ToString(), sSubKey, eBaseKey)
        Else
            Return SetKeyXML(sProperty, iValue.ToString(), sSubKey, eBaseKey)
        End If
    End Function
    ''' <summary>
    ''' The registry side removes both a value and a subkey tree with that name. The XML side
    ''' removes the first element with that name anywhere below the section. Both return True when
    ''' nothing matched.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Function DeleteKey(ByVal sProperty As String, Optional ByVal sSubKey As String = "", _
                                     Optional ByVal eBaseKey As BaseKeys = BaseKeys.Application) As Boolean
        If piConfigType = ConfigTypes.Registry Then
            Return DeletePropertyReg(sProperty, sSubKey, eBaseKey)
        Else
            Return DeleteKeyXML(sProperty, sSubKey, eBaseKey)
        End If
    End Function
    ''' <summary>
    ''' Returns name-to-value pairs for the section's direct entries: child elements for XML, and
    ''' values (not subkeys) for the registry. On error the XML side gives an empty dictionary and
    ''' the registry side gives Nothing.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Function GetKeyItems(ByVal sSubKey As String, _
                                       Optional ByVal eBaseKey As BaseKeys = BaseKeys.Application) As Dictionary(Of String, String)
        If piConfigType = ConfigTypes.Registry Then
            Return GetKeyItemsReg(sSubKey, eBaseKey)
        Else
            Return GetKeyItemsXML(sSubKey, eBaseKey)
        End If
    End Function
    ''' <summary>
    ''' Returns names only, covering the same entries as GetKeyItems.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Function GetKeyItemList(Optional ByVal sSubKey As String = "", _
                                          Optional ByVal eBaseKey As BaseKeys = BaseKeys.Application) As List(Of String)
        If piConfigType = ConfigTypes.Registry Then
            Return GetKeyItemListReg(sSubKey, eBaseKey)
        Else
            Return GetKeyItemListXML(sSubKey, eBaseKey)
        End If
    End Function
    ''' <summary>
    ''' Lists the child subkey names under the registry path, each mapped to itself. With the XML
    ''' backend it returns Nothing, so callers must test for Nothing.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Function GetKeyObject(Optional ByVal sSubKey As String = "", _
                              Optional ByVal eBaseKey As BaseKeys = BaseKeys.Application) As Dictionary(Of String, String)
        If piConfigType = ConfigTypes.Registry Then
            Return GetKeyObjectReg(sSubKey, eBaseKey)
        Else
            Return Nothing
        End If
    End Function
#Region "XML"
    ''' <summary>
    ''' XPathSelectElement returns the first match in document order, so when names are duplicated
    ''' the earliest element wins. Value joins all descendant text, so a section element with
    ''' children returns their texts run together.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Shared Function GetKeyXML(ByVal sProperty As String, Optional ByVal sDefault As String = "", Optional ByVal sSubKey As String = "", _
           Optional ByVal eBaseKey As BaseKeys = BaseKeys.Application) As String
        Dim sKeyValue As String = sDefault
        Try
            Dim lsSubKey As String = BuildSubKey(eBaseKey, sSubKey, sProperty)
            Dim loXEle As XElement = poXDoc.XPathSelectElement(lsSubKey)
            If loXEle IsNot Nothing Then
                sKeyValue = loXEle.Value
            End If
        Catch ex As Exception
            goLog.StartStopProc(String.Format("Registry.GetKeyXML({0},{1},{2},{3})", sProperty, sDefault, sSubKey, eBaseKey), "", ex, ErrorState.Medium, False) 'traps a very odd error
            If gbIsIDE Then Debugger.Break()
        End Try
        Return sKeyValue
    End Function
    <DebuggerStepThrough()> _
    Private Shared Function GetKeyItemsXML(ByVal sSubKey As String, _
           Optional ByVal eBaseKey As BaseKeys = BaseKeys.Application) As Dictionary(Of String, String)
        ' Case-insensitive keys make "Width" and "width" one entry, and the later child in
        ' document order overwrites the earlier.
        Dim dKeys As Dictionary(Of String, String) = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Try
            Dim sSubKeyFullPath As String = BuildSubKey(eBaseKey, sSubKey, "")
            Dim loXEle As XElement = poXDoc.XPathSelectElement(sSubKeyFullPath)
            If loXEle IsNot Nothing Then
                ' Only direct children are read. Grandchildren appear only inside their parent's
                ' joined Value.
                For Each loXEleChild As XElement In loXEle.Elements
                    dKeys(loXEleChild.Name.LocalName) = loXEleChild.Value
                Next
            End If
        Catch ex As Exception
            goLog.StartStopProc(String.Format("Registry.GetKeyItemsXML({0},{1})", sSubKey, eBaseKey), "", ex, ErrorState.Medium, False) 'traps a very odd error
            If gbIsIDE Then Debugger.Break()
        End Try
        Return dKeys

    End Function
    <DebuggerStepThrough()> _
    Private Shared Function GetKeyItemListXML(ByVal sSubKey As String, _
           Optional ByVal eBaseKey As BaseKeys = BaseKeys.Application) As List(Of String)
        ' Unlike GetKeyItemsXML, duplicate names are kept, in document order.
        Dim lsList As List(Of String) = New List(Of String)
        Try
            Dim sSubKeyFullPath As String = BuildSubKey(eBaseKey, sSubKey, "")
            Dim loXEle As XElement = poXDoc.XPathSelectElement(sSubKeyFullPath)
            If loXEle IsNot Nothing Then
                For Each loXEleChild As XElement In loXEle.Elements
                    lsList.Add(loXEleChild.Name.LocalName)
                Next
            End If
        Catch ex As Exception
            goLog.StartStopProc(String.Format("Registry.GetKeyItemListXML({0},{1})", sSubKey, eBaseKey), "", ex, ErrorState.Medium, False) 'traps a very odd error
            If gbIsIDE Then Debugger.Break()
        End Try
        Return lsList

    End Function
    ''' <summary>
    ''' An existing element is overwritten in place, and a missing one gets its whole chain of
    ''' ancestors built. For example, "/Normeto/User/Grid/Cols/Width" splits into Normeto, User,
    ''' Grid, Cols and Width. The loop reuses User, adds Grid, Cols and Width beneath it, and ends
    ''' on Width.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Shared Function SetKeyXML(ByVal sProperty As String, ByVal sValue As String, Optional ByVal sSubKey As String = "", _
               Optional ByVal eBaseKey As BaseKeys = BaseKeys.Application) As Boolean
        Try
            Dim sSubKeyFullPath As String = BuildSubKey(eBaseKey, sSubKey, sProperty)
            Dim loXEle As XElement = poXDoc.XPathSelectElement(sSubKeyFullPath)
            If loXEle Is Nothing Then
                loXEle = poXDoc.Root
                ' Index 0 is always "Normeto", the root, which is why the loop below starts at 1.
                ' Each missing segment is created under the previous one, and the first existing
                ' child with that name is reused.
                Dim lsaKeys As String() = sSubKeyFullPath.Replace(" ", "").Replace("\"c, "/"c).Trim(New Char() {"/"c}).Split(New Char() {"/"c})

                sSubKeyFullPath = BuildSubKey(eBaseKey, "", "")

                For i As Integer = 1 To lsaKeys.Length - 1
                    Dim loXEleChild As XElement = loXEle.Element(lsaKeys(i))
                    If loXEleChild Is Nothing Then
                        loXEleChild = New XElement(lsaKeys(i))
                        loXEle.Add(loXEleChild)
                    End If
                    loXEle = loXEleChild
                Next

            End If
            ' Setting Value replaces any child elements of the target with the text, so writing to
            ' a section path erases the entries beneath it.
            loXEle.Value = sValue
            Return True
        Catch ex As Exception
            goLog.StartStopProc(String.Format("Registry.SetKeyXML({0},{1},{2},{3})", sProperty, sValue, sSubKey, eBaseKey), "", ex, ErrorState.Medium, False)
            If gbIsIDE Then Debugger.Break()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Searches every descendant of the section, not just its direct children. A property name that
    ''' is also used deeper can therefore match a nested element.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Function DeleteKeyXML(ByVal sProperty As String, Optional ByVal sSubKey As String = "", _
                                        Optional ByVal eBaseKey As BaseKeys = BaseKeys.Application) As Boolean
        Try
            Dim sSubKeyFullPath As String = BuildSubKey(eBaseKey, sSubKey, "")
            Dim loXEle As XElement = poXDoc.XPathSelectElement(sSubKeyFullPath)
            If loXEle IsNot Nothing Then
                ' Exit For right after Remove stops the loop from running on over the tree it just
                ' changed. It also limits deletion to the first match in document order.
                For Each loXEleChild As XElement In loXEle.Descendants
                    If loXEleChild.Name = sProperty Then
                        loXEleChild.Remove()
                        Exit For
                    End If
                Next
            End If
            ' True is returned whether or not a match was found.
            Return True
        Catch ex As Exception
            goLog.StartStopProc("Registry.DeleteKeyXML()", "", ex, ErrorState.Medium, False) 'traps a very odd error
            If gbIsIDE Then Debugger.Break()
            Return False
        End Try
    End Function
#Region "Optional Attribute"
    ''' <summary>
    ''' Returns sDefault when either the element or the attribute is missing. An attribute that
    ''' exists with empty text returns "".
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Function GetAttribute(ByVal sProperty As String, ByVal sAttribute As String, Optional ByVal sDefault As String = "", _
                                        Optional ByVal sSubKey As String = "", _
           Optional ByVal eBaseKey As BaseKeys = BaseKeys.Application) As String
        Dim sKeyValue As String = sDefault
        Try
            Dim sSubKeyFullPath As String = BuildSubKey(eBaseKey, sSubKey, sProperty)
            Dim loXEle As XElement = poXDoc.XPathSelectElement(sSubKeyFullPath)
            If loXEle IsNot Nothing Then
                Dim loXEleAttr As XAttribute = loXEle.Attribute(sAttribute)
                If loXEleAttr IsNot Nothing Then
                    sKeyValue = loXEleAttr.Value
                End If
            End If
        Catch ex As Exception
            goLog.StartStopProc(String.Format("Registry.GetAttribute({0},{1},{2},{3},{4})", sProperty, sAttribute, sDefault, sSubKey, eBaseKey), "", ex, ErrorState.Medium, False) 'traps a very odd error
            If gbIsIDE Then Debugger.Break()
        End Try
        Return sKeyValue
    End Function
    ''' <summary>
    ''' A missing element is first created empty through SetKeyXML and then looked up again, while
    ''' an existing element keeps its text. sDefault appears only in the log message.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Function SetAttribute(ByVal sProperty As String, ByVal sAttribute As String, ByVal sValue As String, _
                                        Optional ByVal sDefault As String = "", Optional ByVal sSubKey As String = "", _
           Optional ByVal eBaseKey As BaseKeys = BaseKeys.Application) As Boolean
        Try
            Dim sSubKeyFullPath As String = BuildSubKey(eBaseKey, sSubKey, sProperty)
            Dim loXEle As XElement = poXDoc.XPathSelectElement(sSubKeyFullPath)
            If loXEle Is Nothing Then
                SetKeyXML(sProperty, "", sSubKey, eBaseKey)
                loXEle = poXDoc.XPathSelectElement(sSubKeyFullPath)
            End If
            ' If creation failed, loXEle is still Nothing here, so this call throws into the
            ' catch, which returns False.
            Dim loXEleAttr As XAttribute = loXEle.Attribute(sAttribute)
            If loXEleAttr Is Nothing Then
                loXEle.Add(New XAttribute(sAttribute, sValue))
            Else
                loXEleAttr.Value = sValue
            End If
            Return True
        Catch ex As Exception
            goLog.StartStopProc(String.Format("Registry.GetAttribute({0},{1},{2},{3},{4})", sProperty, sAttribute, sDefault, sSubKey, eBaseKey), "", ex, ErrorState.Medium, False) 'traps a very odd error
            If gbIsIDE Then Debugger.Break()
            Return False
        End Try

    End Function
#End Region
    ''' <summary>
    ''' Builds an absolute XPath from section, subkey and property. Either part may use backslashes
    ''' or slashes, with or without leading and trailing separators. A property such as "Cols/Width"
    ''' therefore addresses a nested element.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Shared Function BuildSubKey(ByVal eBasekey As BaseKeys, ByVal sSubkey As String, ByVal sProperty As String) As String
        Try
            'sub key comes used as "\test" or "/test
            If sSubkey.Length > 0 Then
                sSubkey = sSubkey.Replace("\"c, "/"c)
                If Not sSubkey.StartsWith("/") Then sSubkey = "/" & sSubkey
                If sSubkey.EndsWith("/") Then sSubkey = sSubkey.TrimEnd(New Char() {"/"c})
            End If
            If sProperty.Length > 0 Then
                sProperty = sProperty.Replace("\", "/")
                If Not sProperty.StartsWith("/") Then sProperty = "/" & sProperty
                If sProperty.EndsWith("/") Then sProperty = sProperty.TrimEnd(New Char() {"/"c})
            End If

            Select Case eBasekey
                Case BaseKeys.Application
                    ' These prefixes must match the skeleton written by the ConfigFile setter,
                    ' starting with its root element "Normeto". Otherwise lookups find nothing
                    ' and writes build new branches.
                    sSubkey = "/Normeto/Application" & sSubkey
                Case BaseKeys.ApplicationForms
                    sSubkey = "/Normeto/Forms" & sSubkey
                Case BaseKeys.System
                    sSubkey = "/Normeto/System" & sSubkey
                Case BaseKeys.SystemForms
                    sSubkey = "/Normeto/System/Forms" & sSubkey
                Case BaseKeys.User
                    sSubkey = "/Normeto/User" & sSubkey
                Case BaseKeys.Debug
                    ' In XML the Debug section sits under System, while the registry overload puts
                    ' Debug directly under the product key.
                    sSubkey = "/Normeto/System/Debug" & sSubkey
                Case BaseKeys.Other
                    ' Other points at the root itself, so its properties become direct children of
                    ' Normeto.
                    sSubkey = "/Normeto" & sSubkey
            End Select
            ' Spaces are removed from the whole path, so "Main Form" and "MainForm" address the
            ' same element. For example, BaseKeys.User with subkey "Grid\Cols\" and property
            ' "Width" gives "/Normeto/User/Grid/Cols/Width". An empty property gives the path of
            ' the section element itself.
            Return (sSubkey & sProperty).Replace(" ", "")

        Catch ex As Exception
            goLog.StartStopProc(String.Format("Registry.BuildSubKey({0},{1},{2})", eBasekey.ToString("d"), sSubkey, sProperty), "", ex, ErrorState.Notification, False)
            If gbIsIDE Then Debugger.Break()
            Return String.Empty
        End Try
    End Function
    ''' <summary>
    ''' Writes poXDoc over psConfigFile, which is how XML changes reach disk. It does nothing before
    ''' the setter has loaded a document.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Sub Flush()
        Try
            If poXDoc IsNot Nothing Then poXDoc.Save(psConfigFile)
        Catch ex As Exception
            goLog.StartStopProc("Registry.Flush()", "", ex, ErrorState.Notification, True)
            If gbIsIDE Then Debugger.Break()
        End Try
    End Sub
    ''' <summary>
    ''' Serializes the in-memory document, including changes not yet flushed. Without a document it
    ''' returns a bare root element.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Function ToXMLString() As String
        If poXDoc IsNot Nothing Then
            Return poXDoc.ToString
        Else
            Return "<Normeto />"
        End If
    End Function
#End Region
#Region "Registry"
    ''' <summary>
    ''' The two-argument BuildSubKey gives the key path, and sProperty names a value inside that
    ''' key. A missing key or value yields sDefault through GetKeyEx.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Shared Function GetKeyReg(ByVal sProperty As String, Optional ByVal sDefault As String = "", Optional ByVal sSubKey As String = "", _
           Optional ByVal eBaseKey As BaseKeys = BaseKeys.Application) As String
        Dim sKeyValue As String = sDefault
        Try
            sSubKey = BuildSubKey(eBaseKey, sSubKey)
            sKeyValue = GetKeyEx(RegistryHive.CurrentUser, sSubKey, sProperty, sDefault)
        Catch ex As Exception
            goLog.StartStopProc(String.Format("Registry.GetKeyReg({0},{1},{2},{3})", sProperty, sDefault, sSubKey, eBaseKey), "", ex, ErrorState.Medium, False) 'traps a very odd error
            If gbIsIDE Then Debugger.Break()
        End Try
        Return sKeyValue
    End Function
    ''' <summary>
    ''' Values are always written as string data. Passing bCreateValue True makes SetKeyEx create
    ''' the key chain when it is missing.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Shared Function SetKeyReg(ByVal sProperty As String, ByVal sValue As String, Optional ByVal sSubKey As String = "", _
           Optional ByVal eBaseKey As BaseKeys = BaseKeys.Application) As Boolean
        Try
            sSubKey = BuildSubKey(eBaseKey, sSubKey)
            Call SetKeyEx(RegistryHive.CurrentUser, sSubKey, sProperty, sValue, RegistryValueKind.String, True)
            Return True
        Catch ex As Exception
            goLog.StartStopProc(String.Format("Registry.SetKeyReg({0},{1},{2},{3})", sProperty, sValue, sSubKey, eBaseKey), "", ex, ErrorState.Medium, False) 'traps a very odd error
            If gbIsIDE Then Debugger.Break()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Deletes the whole subkey tree at the section path, with every value and nested key; an empty
    ''' sSubKey means the entire section. Existence is checked first because DeleteSubKeyTree
    ''' without the throw flag raises an error for a missing key.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Shared Function DeleteKeyReg(ByVal sSubKey As String, _
           Optional ByVal eBaseKey As BaseKeys = BaseKeys.Application) As Boolean
        Try
            Dim oHkey As RegistryKey = Microsoft.Win32.Registry.CurrentUser
            sSubKey = BuildSubKey(eBaseKey, sSubKey)
            If sSubKey.Length > 0 Then
                If oHkey.OpenSubKey(sSubKey, RegistryKeyPermissionCheck.ReadWriteSubTree) IsNot Nothing Then
                    oHkey.DeleteSubKeyTree(sSubKey)
                End If
            End If
            Return True
        Catch ex As Exception
            goLog.StartStopProc("Registry.DeleteKeyReg()", "", ex, ErrorState.Medium, False) 'traps a very odd error
            If gbIsIDE Then Debugger.Break()
            Return False
        End Try
    End Function
    ' Removes the value or the subkey tree named sProperty under sSubKey, as DeleteKeyXML removes
    ' the element of that name.
    Private Shared Function DeletePropertyReg(ByVal sProperty As String, ByVal sSubKey As String, ByVal eBaseKey As BaseKeys) As Boolean
        Try
            sSubKey = BuildSubKey(eBaseKey, sSubKey)
            ' The key is opened writable because both deletions need write access. Using closes it
            ' even when a delete throws.
            Using loKey As RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(sSubKey, True)
                If loKey IsNot Nothing Then
                    ' The False arguments make a missing value or subkey a silent no-op, so
                    ' deleting an absent property still returns True.
                    loKey.DeleteValue(sProperty, False)
                    loKey.DeleteSubKeyTree(sProperty, False)
                End If
            End Using
            Return True
        Catch ex As Exception
            goLog.StartStopProc("Registry.DeletePropertyReg()", "", ex, ErrorState.Medium, False)
            If gbIsIDE Then Debugger.Break()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Slashes become backslashes and outer separators are trimmed, because registry paths use
    ''' backslashes and OpenSubKey takes a path relative to the hive root.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Shared Function BuildSubKey(ByVal eBasekey As BaseKeys, ByVal sSubkey As String) As String
        Try
            ' Base path for every registry value. For example, with no debugger and product name
            ' "App", BaseKeys.User with subkey "/Grid/Cols/" gives
            ' "Software\Normeto\App\User\Grid\Cols". An empty subkey leaves a trailing backslash
            ' after the section name. For every defined BaseKeys value the result is non-empty.
            Dim sCompanyName As String = String.Format("Software\{0}\{1}", If(pbIsIDE, "NormetoIDE", "Normeto"), psApplicationName)
            If sSubkey.Length > 0 Then sSubkey = sSubkey.Replace("/", "\").Trim(New Char() {"\"c})
            Select Case eBasekey
                Case BaseKeys.Application
                    sSubkey = sCompanyName & "\" & sSubkey
                Case BaseKeys.ApplicationForms
                    sSubkey = sCompanyName & "\Forms\" & sSubkey
                Case BaseKeys.System
                    sSubkey = sCompanyName & "\System\" & sSubkey
                Case BaseKeys.SystemForms
                    sSubkey = sCompanyName & "\System\Forms\" & sSubkey
                Case BaseKeys.User
                    sSubkey = sCompanyName & "\User\" & sSubkey
                Case BaseKeys.Debug
                    sSubkey = sCompanyName & "\Debug\" & sSubkey
                Case BaseKeys.Other
                    ' Other and Application give the same key here: the product key itself.
                    sSubkey = sCompanyName & "\" & sSubkey
            End Select
            Return sSubkey

        Catch ex As Exception
            goLog.StartStopProc("Registry.BuildSubKey()", "", ex, ErrorState.Medium, False)
            If gbIsIDE Then Debugger.Break()
            Return String.Empty
        End Try
    End Function
    ''' <summary>
    ''' Lists value names only; nested subkeys are listed by GetKeyObjectReg instead. The unnamed
    ''' default value appears as an empty string when it is set.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Shared Function GetKeyItemListReg(Optional ByVal sSubKey As String = "", _
           Optional ByVal eBaseKey As BaseKeys = BaseKeys.Application) As List(Of String)
        Try
            Dim oActualKey As RegistryKey = Nothing
            Dim oRoot As RegistryKey = Microsoft.Win32.Registry.CurrentUser
            Dim lsList As New List(Of String)

            sSubKey = BuildSubKey(eBaseKey, sSubKey)
            If sSubKey.Length > 0 Then
                oActualKey = oRoot.OpenSubKey(sSubKey)
            End If
            If oActualKey IsNot Nothing Then
                Dim lsaValueNames As String() = oActualKey.GetValueNames
                For Each lsName As String In lsaValueNames
                    lsList.Add(lsName)
                Next
            End If
            Return lsList
        Catch ex As Exception
            goLog.StartStopProc("Registry.GetKeyItemListReg()", "", ex, ErrorState.Medium, False) 'traps a very odd error
            If gbIsIDE Then Debugger.Break()
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Each value is turned into text with ToString, so numeric registry values come back as their
    ''' number text. The dictionary uses the default case-sensitive comparer, unlike the
    ''' case-insensitive one on the XML side.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Shared Function GetKeyItemsReg(Optional ByVal sSubKey As String = "", _
           Optional ByVal eBaseKey As BaseKeys = BaseKeys.Application) As Dictionary(Of String, String)
        Try
            Dim oActualKey As RegistryKey = Nothing
            Dim oRoot As RegistryKey = Microsoft.Win32.Registry.CurrentUser
            Dim dList As New Dictionary(Of String, String)

            sSubKey = BuildSubKey(eBaseKey, sSubKey)
            If sSubKey.Length > 0 Then
                oActualKey = oRoot.OpenSubKey(sSubKey)
            End If
            If oActualKey IsNot Nothing Then
                Dim lsaValueNames As String() = oActualKey.GetValueNames
                For Each lsName As String In lsaValueNames
                    dList.Add(lsName, oActualKey.GetValue(lsName).ToString)
                Next
            End If
            Return dList
        Catch ex As Exception
            goLog.StartStopProc("Registry.GetKeyItemsReg()", "", ex, ErrorState.Medium, False) 'traps a very odd error
            If gbIsIDE Then Debugger.Break()
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Each subkey name is stored as both key and value, giving a set of names in dictionary form.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Shared Function GetKeyObjectReg(Optional ByVal sSubKey As String = "", _
           Optional ByVal eBaseKey As BaseKeys = BaseKeys.Application) As Dictionary(Of String, String)
        Try
            Dim oActualKey As RegistryKey = Nothing
            Dim oRoot As RegistryKey = Microsoft.Win32.Registry.CurrentUser
            Dim dList As New Dictionary(Of String, String)

            sSubKey = BuildSubKey(eBaseKey, sSubKey)
            If sSubKey.Length > 0 Then
                oActualKey = oRoot.OpenSubKey(sSubKey)
            End If
            If oActualKey IsNot Nothing Then
                Dim lsaValueNames As String() = oActualKey.GetSubKeyNames
                For Each lsName As String In lsaValueNames
                    dList.Add(lsName, lsName)
                Next
            End If
            Return dList
        Catch ex As Exception
            goLog.StartStopProc("Registry.GetKeyObjectReg()", "", ex, ErrorState.Medium, False) 'traps a very odd error
            If gbIsIDE Then Debugger.Break()
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Works on any hive, with a path relative to that hive's root. An empty path or a missing key
    ''' returns sDefault without reading anything.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Function GetKeyEx(ByVal oHive As RegistryHive, ByVal sSubKey As String, ByVal sProperty As String, _
                                    Optional ByVal sDefault As String = "") As String
        Dim sKeyValue As String = sDefault
        Try

            If sSubKey.Length > 0 Then
                Dim oRoot As RegistryKey
                Dim oActualKey As RegistryKey

                Select Case oHive
                    Case RegistryHive.ClassesRoot
                        oRoot = Microsoft.Win32.Registry.ClassesRoot
                    Case RegistryHive.CurrentConfig
                        oRoot = Microsoft.Win32.Registry.CurrentConfig
                    Case RegistryHive.CurrentUser
                        oRoot = Microsoft.Win32.Registry.CurrentUser
                    ' DynData is read from the PerformanceData root, the same root used for
                    ' PerformanceData itself.
                    Case RegistryHive.DynData
                        oRoot = Microsoft.Win32.Registry.PerformanceData
                    Case RegistryHive.LocalMachine
                        oRoot = Microsoft.Win32.Registry.LocalMachine
                    Case RegistryHive.PerformanceData
                        oRoot = Microsoft.Win32.Registry.PerformanceData
                    Case RegistryHive.Users
                        oRoot = Microsoft.Win32.Registry.Users
                    ' Hive values not listed above fall back to CurrentUser.
                    Case Else
                        oRoot = Microsoft.Win32.Registry.CurrentUser
                End Select

                oActualKey = oRoot.OpenSubKey(sSubKey)

                If oActualKey IsNot Nothing Then
                    ' GetValue returns sDefault when the value name is absent. ToString then turns
                    ' the stored data into text.
                    sKeyValue = oActualKey.GetValue(sProperty, sDefault).ToString
                    oActualKey.Close()
                End If

            End If
        Catch ex As Exception
            goLog.StartStopProc("Registry.GetKeyEx()", "", ex, ErrorState.Medium, False) 'traps a very odd error
            If gbIsIDE Then Debugger.Break()
        End Try
        Return sKeyValue

    End Function
    ''' <summary>
    ''' Returns the key opened read-only, or Nothing for an empty path, a missing key or an error.
    ''' The caller owns the returned key and must close it.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Function GetKeyObjectEx(ByVal oHive As RegistryHive, ByVal sSubKey As String) As RegistryKey
        Dim oKey As RegistryKey = Nothing
        Try
            Dim oRoot As RegistryKey = Nothing

            If sSubKey.Length > 0 Then

                Select Case oHive
                    Case RegistryHive.ClassesRoot
                        oRoot = Microsoft.Win32.Registry.ClassesRoot
                    Case RegistryHive.CurrentConfig
                        oRoot = Microsoft.Win32.Registry.CurrentConfig
                    Case RegistryHive.CurrentUser
                        oRoot = Microsoft.Win32.Registry.CurrentUser
                    Case RegistryHive.DynData
                        oRoot = Microsoft.Win32.Registry.PerformanceData
                    Case RegistryHive.LocalMachine
                        oRoot = Microsoft.Win32.Registry.LocalMachine
                    Case RegistryHive.PerformanceData
                        oRoot = Microsoft.Win32.Registry.PerformanceData
                    Case RegistryHive.Users
                        oRoot = Microsoft.Win32.Registry.Users
                    Case Else
                        oRoot = Microsoft.Win32.Registry.CurrentUser
                End Select

                oKey = oRoot.OpenSubKey(sSubKey)

            End If
        Catch ex As Exception
            goLog.StartStopProc("Registry.GetKeyObjectEx()", "", ex, ErrorState.Medium, False) 'traps a very odd error
            If gbIsIDE Then Debugger.Break()
        End Try
        Return oKey
    End Function
    ''' <summary>
    ''' Opens the key writable and sets the value with the given kind. A missing key, along with any
    ''' missing parents, is created only when bCreateValue is True.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Function SetKeyEx(ByVal oHive As RegistryHive, ByVal sSubKey As String, ByVal sProperty As String, _
                                    ByVal sValue As String, Optional ByVal eDataType As RegistryValueKind = RegistryValueKind.String, _
                                    Optional ByVal bCreateValue As Boolean = True) As Boolean
        Try
            Dim loRoot As RegistryKey = Nothing
            Dim loActualKey As RegistryKey = Nothing

            If sSubKey.Length > 0 Then

                Select Case oHive
                    Case RegistryHive.ClassesRoot
                        loRoot = Microsoft.Win32.Registry.ClassesRoot
                    Case RegistryHive.CurrentConfig
                        loRoot = Microsoft.Win32.Registry.CurrentConfig
                    Case RegistryHive.CurrentUser
                        loRoot = Microsoft.Win32.Registry.CurrentUser
                    Case RegistryHive.DynData
                        loRoot = Microsoft.Win32.Registry.PerformanceData
                    Case RegistryHive.LocalMachine
                        loRoot = Microsoft.Win32.Registry.LocalMachine
                    Case RegistryHive.PerformanceData
                        loRoot = Microsoft.Win32.Registry.PerformanceData
                    Case RegistryHive.Users
                        loRoot = Microsoft.Win32.Registry.Users
                    Case Else
                        loRoot = Microsoft.Win32.Registry.CurrentUser
                End Select

                loActualKey = loRoot.OpenSubKey(sSubKey, RegistryKeyPermissionCheck.ReadWriteSubTree)

                ' With bCreateValue False and no key, nothing is written, yet the method still
                ' returns True.
                If loActualKey Is Nothing Then
                    If bCreateValue Then
                        loActualKey = loRoot.CreateSubKey(sSubKey, Microsoft.Win32.RegistryKeyPermissionCheck.ReadWriteSubTree)
                        loActualKey.SetValue(sProperty, sValue, eDataType)
                    End If
                Else
                    loActualKey.SetValue(sProperty, sValue, eDataType)
                End If
                If loActualKey IsNot Nothing Then loActualKey.Close()

            End If
            ' An empty sSubKey also returns True without writing anything.
            Return True
        Catch ex As Exception
            goLog.StartStopProc("Registry.SetKeyEx()", "", ex, ErrorState.Medium, False) 'traps a very odd error
            If gbIsIDE Then Debugger.Break()
            Return False
        End Try

    End Function
#End Region
End Class
