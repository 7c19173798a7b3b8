' Installs an update package and turns package XML into operation objects. install lists the
' archive's entries and extracts the .msg and .lic files, plus their images, into a temporary
' folder. It then walks the user through modal windows in a fixed order: messages, each licence,
' deployment settings and progress. Previous buttons move back through this chain, and cancelling
' at a licence or the deploy window returns an empty string. getOPSObject and getSubLstType build
' and filter the operation objects, keyed on the Type text.
Namespace Quatevik.UP
Public Module Globals
	''' <summary>
	''' Picks the operation class from the Type attribute. A missing element or attribute gives
	''' Nothing. Any unknown type becomes Quatevik_Up_Ops_Special, which keeps the type text.
	''' </summary>
	Public Function getOPSObject(ByRef oOP As System.Xml.XmlElement) As Quatevik_Up_Ops
		If IsNothing(oOP) Then
			Return Nothing
		End If
		
		Dim oTypeAttribute As System.Xml.XmlAttribute = oOP.Attributes.GetNamedItem("Type")
		If IsNothing(oTypeAttribute) Then
			Return Nothing
		End If
		If IsNothing(oTypeAttribute.Value) Then
			Return Nothing
		End If
		' The comparison is exact and case-sensitive, so "crt" or " CRT" falls to Case Else and
		' builds a Special operation.
		Select Case oTypeAttribute.Value
			Case "CRT"
				Return New Quatevik_Up_Ops_CRT(oOP)
			Case "UPG"
				Return New Quatevik_Up_Ops_UPG(oOP)
			Case "DEL"
				Return New Quatevik_Up_Ops_DEL(oOP)
			Case Else
				Return New Quatevik_Up_Ops_Special(oOP)
		End Select
		
	End Function
	
	''' <summary>
	''' Returns a new list of the operations whose getTypeOP equals sType, in their original order.
	''' A Nothing list or type gives an empty list rather than Nothing.
	''' </summary>
	Public Function getSubLstType(ByVal lst_oMulti As List(Of Quatevik_Up_Ops), ByVal sType As String) As List(Of Quatevik_Up_Ops)
		Dim lst_oResult As New List(Of Quatevik_Up_Ops)
		Dim i = 0
		
		If IsNothing(lst_oMulti) Then
			Return lst_oResult
		End If
		
		If IsNothing(sType) Then 
			Return lst_oResult
		End If
		 
		While i < lst_oMulti.Count
			If lst_oMulti(i).getTypeOP = sType Then
				lst_oResult.Add(lst_oMulti(i))
			End If
			i += 1
		End While
		
		Return lst_oResult
	End Function
	
	''' <summary>
	''' Both paths are made absolute, which resolves .. segments, and the base gets one trailing
	''' separator. That stops temp2/x from matching base temp, and temp/../x.msg resolves outside
	''' temp and gives False. The comparison ignores case, and any path error counts as outside.
	''' </summary>
	Private Function isInsideFolder(ByVal sBase As String, ByVal sTarget As String) As Boolean
		Try
			Dim sFullBase As String = IO.Path.GetFullPath(sBase).TrimEnd(IO.Path.DirectorySeparatorChar, IO.Path.AltDirectorySeparatorChar) & IO.Path.DirectorySeparatorChar
			Dim sFullTarget As String = IO.Path.GetFullPath(sTarget)
			Return sFullTarget.StartsWith(sFullBase, StringComparison.OrdinalIgnoreCase)
		Catch
			Return False
		End Try
	End Function
	
	
	
	
	''' <summary>
	''' Returns the install path chosen in the deploy window. It returns an empty string when the
	''' package, its file name or the temp path is blank, or when the user cancels.
	''' </summary>
	Public Function install(ByRef oUpPackage As Quatevik_Up, ByVal sIniFileName As String, Optional ByVal sTempPath As String = "temp", Optional ByVal sLang As String = "en",Optional oFTP As Quatevik.FTP.QUATEVIK_FTP = Nothing) As String
		
		Dim lst_sMSG_Files As New List(Of String)
		Dim lst_sLIC_Files As New List(Of String)
		
		Dim lst_All_Files As New List(Of String)
		Dim bResult As Boolean = False
		Dim i As Integer = 0
		Dim oMsg As Quatevik.MSG.Quatevik_Msg
		Dim oLic As WIN_QUATEVIK_UP_Licence
		Dim oMSG_List As WIN_QUATEVIK_MSG_LIST_Message_View
		Dim oDeploy As WIN_QUATEVIK_UP_Deploy
		Dim oProgress As WIN_QUATEVIK_UP_Progression
		Dim s = ""
		
		If IsNothing(oUpPackage) Then
			Return ""
		End If
		
		If Trim(oUpPackage.getFileName) = "" Then
			Return ""
		End If
		
		If NoSpace(sTempPath) = "" Then
			Return ""
		End If
		
		If Not IO.Directory.Exists(sTempPath) Then
			IO.Directory.CreateDirectory(sTempPath)
		End If
		
		lst_All_Files = ZIP_FileList(oUpPackage.getFileName, "/")
		
		
		i = 0
		While i < lst_All_Files.Count
		
			' EndsWith is case-sensitive here, so entries ending in .MSG or .LIC are not picked
			' up.
			If lst_All_Files(i).EndsWith(".msg") Then
				lst_sMSG_Files.Add(lst_All_Files(i))
			End If
			
			If lst_All_Files(i).EndsWith(".lic") Then
				lst_sLIC_Files.Add(lst_All_Files(i))
			End If
		
			i = i + 1
		End While
	 
		'Extraction des fichier (*.msg, *.pic)	
		'--------------------------MSG-------------------------------
		i=0
		While i < lst_sMSG_Files.Count
			' Each entry is extracted only if its destination stays inside sTempPath. A failure is
			' reported in a message box and the loop goes on with the next file.
			If Not isInsideFolder(sTempPath, sTempPath & "/"  & lst_sMSG_Files(i)) OrElse Not ZIP_Load(oUpPackage.getFileName,sTempPath & "/"  & lst_sMSG_Files(i),lst_sMSG_Files(i)) Then
				MsgBox("[MSG] Problems for : " & sTempPath & "/"  & lst_sMSG_Files(i),MsgBoxStyle.Critical,"Public Function install")
			Else
			
				oMsg = New MSG.Quatevik_Msg(sTempPath & "/"  & lst_sMSG_Files(i))
				
				' When the image path leaves the temp folder or the image is not in the archive,
				' confirmeIMG is given the FTP object as a second chance. Only its failure is
				' reported.
				If Not isInsideFolder(sTempPath, sTempPath & "/"  & oMSg.getPath & oMsg.getImg) OrElse Not ZIP_Load(oUpPackage.getFileName,sTempPath & "/"  & oMSg.getPath & oMsg.getImg, oMsg.getPath & oMsg.getImg ) Then
					If Not oMSg.confirmeIMG(oFTP) Then
						MsgBox("[MSG] Problems for import image of : " & sTempPath & "/"  & lst_sMSG_Files(i) & vbcr & oMSg.getPath & oMsg.getImg ,MsgBoxStyle.Critical,"Public Function install")
					End If
				End If
				oMSg.setPath(sTempPath & "/" & oMSg.getPath)

			End If
			i += 1
		 End While
		 'Extraction des fichier (*.msg, *.pic)	
		'--------------------------LIC----------------------------------
		
		i=0
		While i < lst_sLIC_Files.Count
			If Not isInsideFolder(sTempPath, sTempPath & "/"  & lst_sLIC_Files(i)) OrElse Not ZIP_Load(oUpPackage.getFileName,sTempPath & "/"  & lst_sLIC_Files(i),lst_sLIC_Files(i)) Then
				MsgBox("[LIC] Problems for : " & sTempPath & "/"  & lst_sLIC_Files(i),MsgBoxStyle.Critical,"Public Function install")
			Else
			
				oMsg = New MSG.Quatevik_Msg(sTempPath & "/"  & lst_sLIC_Files(i))
				
				If Not isInsideFolder(sTempPath, sTempPath & "/"  & oMSg.getPath & oMsg.getImg) OrElse Not ZIP_Load(oUpPackage.getFileName,sTempPath & "/"  & oMSg.getPath & oMsg.getImg, oMsg.getPath & oMsg.getImg ) Then
					If Not oMSg.confirmeIMG(oFTP) Then
						MsgBox("[LIC] Problems for import image of : " & sTempPath & "/"  & lst_sLIC_Files(i) & vbcr & oMSg.getPath & oMsg.getImg ,MsgBoxStyle.Critical,"Public Function install")
					End If
				End If
				oMSg.setPath(sTempPath & "/" & oMSg.getPath)

			End If
			i += 1
		End While
		
		
		'Read MSG
		oMSG_List = New WIN_QUATEVIK_MSG_LIST_Message_View(oFTP, sTempPath,sLang, 0)
Messages:
		oMSG_List.ShowDialog
		
		
		i=0
' Previous from licence i subtracts 2 and the loop then adds 1, so from i = 2 licence 1 is shown
' again; at i = 0 the subtraction is skipped. The jump back from the deploy step lands here with i
' already set, skipping the reset above.
Licences:
		While i < lst_sLIC_Files.Count
									
			' Each licence is read again from its extracted file, and its path is prefixed with
			' sTempPath before the window is built.
			oMsg = New MSG.Quatevik_Msg(sTempPath & "/"  & lst_sLIC_Files(i))				
			oMsg.setPath(sTempPath & "/" & oMsg.getPath)
			oLic = New WIN_QUATEVIK_UP_Licence(oMsg,sLang)
			
			If i= 0 then
				oLic.setEnable(false)
			end if
			
			oLic.ShowDialog
			If oLic.getCancelStatus Then
				Return ""
			End if
			
			If Not oLic.getNextStatus Then
				If Not i=0 Then
					i= i-2
				end if
			end if
			i += 1
		End While
		
		' When the given INI path does not exist, up.ini is extracted from the package to that
		' path. If that fails, Nothing is passed on to the deploy window.
		If Not IO.File.Exists(sIniFileNAme) Then
		
			'extraire le up.ini
			If Not ZIP_Load(oUpPackage.getFileName, sIniFileName,"/up.ini") Then
				sIniFileName = Nothing
			Else
			
			End If
		
		End If
		
		
		' Cancelling here returns before the progress window runs; Previous goes back to the
		' last licence, or to the messages where there is none.
		oDeploy = New WIN_QUATEVIK_UP_Deploy(sIniFileName,Quatevik_Up_INI_Default_UP_SECTION_NAME)
		oDeploy.ShowDialog
		If oDeploy.getCancelStatus Then
			Return ""
		End if
		If Not oDeploy.getNextStatus Then
			i = lst_sLIC_Files.Count - 1
			If i < 0 Then GoTo Messages
			GoTo Licences
		End If
		' The path picked in the deploy window is stored on the package before the progress
		' window, which receives the package, runs.
		oUpPackage.setPath(oDeploy.getPath)
		
		oProgress = New WIN_QUATEVIK_UP_Progression(oUpPackage,True)
		oProgress.ShowDialog
		
		
		Return oUpPackage.getPath
		
	End Function
		
	
	
	
	Public Function unstall(ByRef oUpPackage As Quatevik_Up, ByVal sIniFileName As String) As String
		
		Return ""
	End Function

End Module
End Namespace
