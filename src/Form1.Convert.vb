' Turns a captured pcap call recording into a stored audio file by running command-line tools in
' turn and watching their output files, and passes recording names on to reporting. Konvert drives
' the chain: pcap2wav.exe writes a WAV, then, when SoxFlag is set, sox.exe makes a stereo 8 kHz
' copy, can reduce it to one channel or a mono mix, and lame.exe can turn it into an MP3. The
' result is then encrypted if needed, moved into StoreRoot's year_month folder, backed up and
' marked. Each tool runs hidden while a polling loop keeps the form responsive through
' Application.DoEvents and Wait, and drives MyprogrB from file sizes. File names are built from
' one PathStem plus the Entschl ending, which holds the extension of the current result file;
' ReportingSync reduces a recording path to an identifier and hands it to ReportingT.
Imports System.Threading
Imports System.Threading.Thread
Imports System.Security.Permissions
Imports System.IO
Imports System.Text
Imports System.Net.Sockets

Partial Public Class Form1
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Turns the pcap at PcapPath into the final audio file, encrypts it if needed and moves it
	''' into StoreRoot's monthly folder. It then records the file details, deletes the pcap,
	''' backs up the file and marks the recording. Errors are caught and reported through
	''' Meldung.
	''' </summary>
	Public Sub Konvert(ByVal PcapPath As String)
		Dim Entschl As String

		Dim TResultFile As String

		Dim proc As New Process
		Dim ToolExe As String = "pcap2wav.exe"
		Dim MyConvertFile, MyMonoFile, PathStem As String
		Dim myExt As Integer
		Dim seg, seg1 As FileInfo
		Dim myL, mymem As Long
		' With KeepPCAP checked, a copy named like "call.DBG.pcap" is kept next to the input. If
		' the path holds no ".pcap", myExt is 0, Mid gets a negative length and throws, and the
		' error is only reported.
		If Konfig.KeepPCAP.Checked Then
			Try
				myExt = InStr(PcapPath, ".pcap")

				My.Computer.FileSystem.CopyFile(PcapPath, Mid(PcapPath, 1, myExt - 1) + ".DBG.pcap")
			Catch myEx As Exception
				Meldung("Error " + Err.Number.ToString + " in DBG pcap filecopy", True, True)
			End Try
		End If
		Try
			TResultFile = PcapPath
			myExt = InStr(TResultFile, ".pcap")

			PathStem = ""

			Entschl = ""
			' Without ".pcap" in the path, PathStem, Entschl and MyMonoFile stay empty, so every
			' later name is built from empty strings.
			If myExt > 0 Then
				Entschl = "wav"
				' Keeps the path up to and including the dot before "pcap", so
				' "C:\r\call.pcap" gives "C:\r\call.". Every later name is built as PathStem
				' plus an ending ("call.wav", "call.1.wav", "call.mp3").
				PathStem = Mid(TResultFile, 1, myExt)

			End If

			myExt = InStr(TResultFile, ".pcap")

			MyMonoFile = ""
			MyConvertFile = ""
			' MyMonoFile is the WAV that pcap2wav.exe writes next to the pcap, e.g.
			' "C:\r\call.wav".
			If myExt > 0 Then
				MyMonoFile = Mid(TResultFile, 1, myExt) + "wav"
				MyConvertFile = Mid(TResultFile, 1, myExt) + XMLextension

			End If

			' With NativePCAP set, no tool runs and Entschl becomes "pcap", so the pcap itself is
			' the file that is encrypted, moved and backed up.
			If NativePCAP = False Then
				If IstClear(PcapPath) = False Then
					' AESflag is only set on this path; with NativePCAP it keeps the value it
					' already had and can still force encryption later.
					If Audioentschl(TResultFile) = True Then AESflag = True Else AESflag = False
				Else
					AESflag = False
				End If
				Meldung("Converting " + PcapPath, False, False)
				Try
					MyprogrB.Value = 0
					proc.StartInfo.FileName = ToolExe
					proc.StartInfo.Arguments = """" & TResultFile & """" 'Inverted commas because path may contains spaces (Danger)
					proc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
					Try
						' The pcap size becomes the reference for the progress bar of the first
						' step.
						seg = My.Computer.FileSystem.GetFileInfo(TResultFile)
						myL = seg.Length
						If VerboseLog Then Meldung("File lenght Pcap File " + myL.ToString, False, False)
					Catch myEx As Exception
						Meldung("Error in getting File info on local drive " & Err.Number, False, False)
					End Try
					proc.Start()
					Dim StallCount As Integer = 0
					Dim myl1 As Long = 0
					' Watchdog: StallCount resets whenever the WAV grows and counts polls where it
					' did not. While the WAV is still zero bytes each poll adds 501, so an
					' empty output is killed after 64 polls and a stalled non-empty one after
					' 32001.
					Do
						Try
							If My.Computer.FileSystem.FileExists(MyMonoFile) = True Then
								seg1 = My.Computer.FileSystem.GetFileInfo(MyMonoFile)
								If seg1.Length <> myl1 Then
									StallCount = 0
								Else
									StallCount += 1

									If myl1 = 0 Then StallCount += 500

									If StallCount > 32000 Then
										Meldung("Pcap2Wave timeout with file " & MyMonoFile, False, False)
										proc.Kill()
									End If
								End If

								myl1 = seg1.Length
								' Estimates how much of the pcap has been processed from the WAV
								' size. For example, a 1,000,000 byte pcap and a 350,000 byte WAV
								' give 500,000 / 1,000,000, so the bar shows 50. A ratio above 1
								' is skipped, so Value never goes past 100.
								mymem = seg1.Length / 0.7

								If myL > 0 Then
									If (mymem / myL) <= 1 Then
										MyprogrB.Value = (mymem / myL) * 100
									End If
								End If

							End If
						Catch myEx As Exception
							Meldung("Error in get File Info after download " & Err.Number, False, False)
							' Leaves Konvert entirely, so nothing is moved, stored or deleted for
							' this pcap.
							Exit Sub
						End Try
						Application.DoEvents()
						Wait(myCPUdelay)
					Loop Until proc.HasExited
					MyprogrB.Value = 100

				Catch myEx As Exception
					Meldung("Error " + Err.Number.ToString + " calling pcap2wav.exe", True, True)
					proc.Dispose()
					Exit Sub
				End Try

				' Only a zero exit code from pcap2wav.exe continues; any other code reports the
				' error and leaves the pcap in place.
				If proc.ExitCode = 0 Then
					If SoxFlag Then

						LabConv.Text = "Conv. Step2"
						ToolExe = "sox.exe"
						Try
							MyprogrB.Value = 0
							proc.StartInfo.FileName = ToolExe
							' sox reads the mono WAV and writes a stereo (-c 2) 8000 Hz WAV named
							' PathStem & "1.wav"; the same proc object is reused for every tool.
							proc.StartInfo.Arguments = "-t wav """ & MyMonoFile & """ -t wav -s -c 2 -r 8000 """ & PathStem & "1.wav"""
							proc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
							Try
								If My.Computer.FileSystem.FileExists(MyMonoFile) = True Then
									seg = My.Computer.FileSystem.GetFileInfo(MyMonoFile)
									myL = seg.Length
								End If
							Catch myEx As Exception
								Meldung("Error in get Fileinfo after conversion " & Err.Number, False, False)
							End Try
							proc.Start()
							Do
								Try
									If My.Computer.FileSystem.FileExists(PathStem & "1.wav") = True Then
										seg1 = My.Computer.FileSystem.GetFileInfo(PathStem & "1.wav")
										' The stereo output is about twice the size of the mono
										' input, so half its length is compared with the input
										' size to get the progress ratio.
										mymem = seg1.Length / 2
										If myL > 0 Then
											If (mymem / myL) <= 1 Then
												MyprogrB.Value = (mymem / myL) * 100
											End If
										End If
									End If
								Catch myEx As Exception
									Meldung("Error in get Fileinfo before saving " & Err.Number, False, False)
								End Try
								Application.DoEvents()
								Wait(myCPUdelay)
							Loop Until proc.HasExited
							MyprogrB.Value = 100
						Catch myEx As Exception
							Meldung("Error " + Err.Number.ToString + " calling sox.exe", True, False)
						End Try

						'renaming monofile

						Try
							' Both branches run sox on "1.wav" and write "2.wav", then replace
							' "1.wav" with it. ConvLeft keeps a single channel with remix (channel
							' 2 if RBRight is checked, else channel 1), while ConvMono mixes both
							' channels down with channels 1.
							If Konfig.ConvLeft.Checked Then
								' converting to Left monoaural file

								MyprogrB.Value = 0
								proc.StartInfo.FileName = ToolExe
								If Konfig.RBRight.Checked Then
									proc.StartInfo.Arguments = """" & PathStem & "1.wav"" """ & PathStem & "2.wav"" remix 2"
								Else
									proc.StartInfo.Arguments = """" & PathStem & "1.wav"" """ & PathStem & "2.wav"" remix 1"
								End If
								proc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
								Try
									If My.Computer.FileSystem.FileExists(PathStem & "1.wav") = True Then
										seg = My.Computer.FileSystem.GetFileInfo(PathStem & "1.wav")
										myL = seg.Length
									End If
								Catch myEx As Exception
									Meldung("Error in transform to Mono " & Err.Number, False, False)
								End Try
								proc.Start()
								Do
									Try
										If My.Computer.FileSystem.FileExists(PathStem & "2.wav") = True Then
											seg1 = My.Computer.FileSystem.GetFileInfo(PathStem & "2.wav")
											mymem = seg1.Length / 2
											If myL > 0 Then
												If (mymem / myL) <= 1 Then
													MyprogrB.Value = (mymem / myL) * 100
												End If
											End If
										End If
									Catch myEx As Exception
										Meldung("Error in Mono conversion " & Err.Number, False, False)
									End Try
									Application.DoEvents()
									Wait(myCPUdelay)
								Loop Until proc.HasExited
								MyprogrB.Value = 100
								Try
									If My.Computer.FileSystem.FileExists(PathStem & "2.wav") = True Then
										My.Computer.FileSystem.DeleteFile(PathStem & "1.wav")

										' RenameFile takes a bare file name, so the loop drops
										' leading characters until no backslash is left. For
										' example, "C:\r\call.1.wav" becomes "call.1.wav", which
										' is kept to at most 170 characters.
										Dim X As String = PathStem & "1.wav"
										Do
											X = Mid(X, 2, 170)
										Loop Until InStr(X, "\") = 0
										My.Computer.FileSystem.RenameFile(PathStem & "2.wav", X)
									End If
								Catch myEx As Exception
									Meldung("Error " + Err.Number.ToString + " in renaming file just left channel", True, False)
								End Try

							ElseIf Konfig.ConvMono.Checked Then
								'Converting Mono
								MyprogrB.Value = 0
								proc.StartInfo.FileName = ToolExe
								proc.StartInfo.Arguments = """" & PathStem & "1.wav"" """ & PathStem & "2.wav"" channels 1"
								proc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
								Try
									If My.Computer.FileSystem.FileExists(PathStem & "1.wav") = True Then
										seg = My.Computer.FileSystem.GetFileInfo(PathStem & "1.wav")
										myL = seg.Length
									End If
								Catch myEx As Exception
									Meldung("Error in Mono routine " & Err.Number, False, False)
								End Try
								proc.Start()
								Do
									Try
										If My.Computer.FileSystem.FileExists(PathStem & "2.wav") = True Then
											seg1 = My.Computer.FileSystem.GetFileInfo(PathStem & "2.wav")
											mymem = seg1.Length / 2
											If myL > 0 Then
												If (mymem / myL) <= 1 Then
													MyprogrB.Value = (mymem / myL) * 100
												End If
											End If
										End If
									Catch myEx As Exception
										Meldung("Error in delete channel " & Err.Number, False, False)
									End Try
									Application.DoEvents()
									Wait(myCPUdelay)
								Loop Until proc.HasExited
								MyprogrB.Value = 100
								Try
									If My.Computer.FileSystem.FileExists(PathStem & "2.wav") = True Then
										My.Computer.FileSystem.DeleteFile(PathStem & "1.wav")

										Dim X As String = PathStem & "1.wav"
										Do
											X = Mid(X, 2, 170)
										Loop Until InStr(X, "\") = 0
										My.Computer.FileSystem.RenameFile(PathStem & "2.wav", X)
									End If
								Catch myEx As Exception
									Meldung("Error " + Err.Number.ToString + " in renaming mono file", True, False)
								End Try

							End If
						Catch myEx As Exception
							Meldung("Error " + Err.Number.ToString + " calling mono conversion", True, False)
						End Try

						'converting to mp3

						If proc.ExitCode = 0 And Konfig.CTmp3.Checked Then

							LabConv.Text = "Conv. Step3"
							ToolExe = "lame.exe"
							Try
								MyprogrB.Value = 0
								proc.StartInfo.FileName = ToolExe
								' lame reads the sox result "1.wav" and writes "1.mp3" beside it.
								proc.StartInfo.Arguments = """" & PathStem & "1.wav"" """ & PathStem & "1.mp3"""
								proc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
								Try
									If My.Computer.FileSystem.FileExists(PathStem & "1.wav") = True Then
										seg = My.Computer.FileSystem.GetFileInfo(PathStem & "1.wav")
										myL = seg.Length
									End If
								Catch myEx As Exception
									Meldung("Error in MP3 conversion " & Err.Number, True, False)
								End Try
								proc.Start()
								Do
									Try
										If My.Computer.FileSystem.FileExists(PathStem & "1.mp3") = True Then
											seg1 = My.Computer.FileSystem.GetFileInfo(PathStem & "1.mp3")
											' An MP3 is taken to be about a tenth of the WAV size,
											' so ten times its length is compared with the WAV
											' size.
											mymem = seg1.Length * 10
											If myL > 0 Then
												If (mymem / myL) <= 1 Then
													MyprogrB.Value = (mymem / myL) * 100
												End If
											End If
										End If
									Catch myEx As Exception
										Meldung("Error in MP3 conversion step 2 " & Err.Number, True, False)
									End Try
									Application.DoEvents()
									Wait(myCPUdelay)
								Loop Until proc.HasExited
								MyprogrB.Value = 100

								If proc.ExitCode = 0 Then
									Try
										If My.Computer.FileSystem.FileExists(PathStem & "1.wav") = True Then
											My.Computer.FileSystem.DeleteFile(PathStem & "1.wav")
										End If

										' The MP3 replaces the mono WAV from pcap2wav.exe only
										' when both files exist. Otherwise Entschl stays "wav",
										' and the pcap2wav.exe output is the file that gets
										' stored.
										If My.Computer.FileSystem.FileExists(PathStem & "1.mp3") = True AndAlso My.Computer.FileSystem.FileExists(PathStem & "wav") = True Then
											My.Computer.FileSystem.DeleteFile(PathStem & "wav")

											Try
												' Reduces PathStem to its bare name, e.g.
												' "C:\r\call." to "call.", so the MP3 is renamed
												' "call.mp3".
												Dim X As String = PathStem
												Do
													X = Mid(X, 2, 170)
												Loop Until InStr(X, "\") = 0
												My.Computer.FileSystem.RenameFile(PathStem & "1.mp3", X & "mp3")
											Catch myEx As Exception
												Meldung("Error " + Err.Number.ToString + " in renaming mp3file, File:" + PathStem, True, False)
											End Try
											Entschl = "mp3"
										End If
									Catch myEx As Exception
										Meldung("Error in wave deleting " & Err.Number, True, False)
									End Try
								End If

							Catch myEx As Exception
								Meldung("Error " + Err.Number.ToString + " converting to mp3", True, False)
							End Try
						End If

					End If
				Else

					Meldung("Error in converting File " + PcapPath, True, True)
					' The pcap is kept where it is: nothing is moved, stored or deleted.
					proc.Dispose()
					Exit Sub
				End If
			Else
				Entschl = "pcap"
			End If


			proc.Dispose()

			' Encryption runs when EnFile is checked or when AESflag was set for this recording.
			' Or evaluates both operands.
			If Konfig.EnFile.Checked Or AESflag Then
				Try
					LabConv.Text = "encoding..."
					AudioVerschl(PathStem, Entschl)
				Catch myEx As Exception
					Meldung("Error " + Err.Number.ToString + " in calling encription, File:" + MyMonoFile, True, False)
				End Try
			End If
			Try
				' ActPath is a relative folder such as "YYYY_MM\", with a four-digit year and a
				' two-digit month, taken from the current clock. The folder is created under
				' StoreRoot if it is missing.
				ActPath = Date.Now.Year.ToString("0000") + "_" + Date.Now.Month.ToString("00") + "\"
				Dim di As New IO.DirectoryInfo(StoreRoot + ActPath)
				If Not di.Exists Then
					di.Create()
				End If
				If CTrecording Then

					Try
						' The name in the store drops the first Len(StoreRoot) + 4 characters of
						' PathStem; the same cut is used for the moved file and for the backup.
						Dim sectp As String = (StoreRoot + ActPath + Mid(PathStem, Len(StoreRoot) + 5, 255))
						Dim sttp As Integer = Len(sectp)
						If sttp > 0 Then
							' Removes the trailing dot of PathStem, so "call." becomes
							' "call_clearXML.xml".
							sectp = Mid(sectp, 1, sttp - 1)
							sectp = sectp & "_clearXML.xml"
							' File number 19 is closed first, so an earlier open on that number
							' does not make FileOpen fail. Append adds myCTstring as a new line if
							' the file already exists.
							FileClose(19)
							FileOpen(19, sectp, OpenMode.Append)
							PrintLine(19, myCTstring)
							FileClose(19)
						End If
					Catch myEx As Exception
						Meldung("Error " + Err.Number.ToString + " in XML clear copy", True, False)
					End Try
				End If
				Dim FinalFile As String = ""
				' With FileConvert set, the result stays where it was made and no backup is taken.
				' Otherwise it is moved with overwrite into the monthly folder.
				If Not FileConvert Then
					Try
						FinalFile = (StoreRoot + ActPath + Mid(PathStem + Entschl, Len(StoreRoot) + 5, 255))
						If VerboseLog Then Meldung("Move file from " & PathStem & Entschl & " to " & FinalFile, False, False)
						My.Computer.FileSystem.MoveFile(PathStem & Entschl, FinalFile, True)
					Catch myEx As Exception
						Meldung("Error " + Err.Number.ToString + " in moveFile1, File:" + MyMonoFile, True, False)
					End Try
				Else
					FinalFile = PathStem & Entschl
				End If
				Try
					If FileConvert = False Then
						seg = My.Computer.FileSystem.GetFileInfo(FinalFile)
					Else
						seg = My.Computer.FileSystem.GetFileInfo(PathStem & Entschl)
					End If
					' Name, length and both times of the stored file are kept in the SecF fields
					' for use elsewhere.
					SecFN = seg.Name
					SecFL = seg.Length
					SecFW = seg.LastWriteTime
					SecFC = seg.CreationTime
					If VerboseLog Then Meldung("File Name: " + SecFN + " File lenght: " + CStr(SecFL) + " Last Write Time: " + CStr(SecFW) + " Creation Time: " + CStr(SecFC), False, False)
				Catch myEx As Exception
					Meldung("Error in getting security feature", True, False)
				End Try
				' The pcap is deleted only when it was converted. With NativePCAP it was itself
				' moved as the final file.
				If NativePCAP = False Then
					Try
						If VerboseLog Then Meldung("Delete PCAP File: " + PathStem & "pcap", False, False)
						My.Computer.FileSystem.DeleteFile(PathStem & "pcap")
					Catch myEx As Exception
						Meldung("Error " + Err.Number.ToString + " in DeleteFile1, File:" + PathStem + "pcap", True, False)
					End Try
				End If
				'backup
				If Not FileConvert Then
					If Konfig.CDRStorepath.Text <> "" Then
						' DoBackup gets the full path of the stored file and its name relative to
						' the monthly folder, and only runs when a CDR store path is set.
						Call DoBackup(StoreRoot + ActPath + Mid(PathStem & Entschl, Len(StoreRoot) + 5, 255), Mid(PathStem & Entschl, Len(StoreRoot) + 5, 255))
					End If
				End If
				' Counts processed recordings in the TotRec label as a seven-digit zero-padded
				' number. Val reads any non-numeric text as 0.
				TotRec.Text = (Val(TotRec.Text) + 1).ToString("0000000")
			Catch myEx As Exception
				Meldung("Error " + Err.Number.ToString + " in Final File processing", True, False)
			End Try
			' myExtension is set even when storing failed, and takes the ending of the last
			' result, e.g. ".mp3".
			myExtension = "." & Entschl
			Try
				If TCRec = False Then
					' The marked name keeps CDRrec up to and including the dot before "pcap" and
					' adds the new ending, so "x.pcap" becomes "x.mp3". Nothing is marked when
					' TCRec is set.
					Dim myPos As Integer = InStr(CDRrec, ".pcap") 'Extension name before variation
					If myPos > 0 Then
						IstMarkiert(Mid(CDRrec, 1, myPos) & Entschl, Cdata(1))
					End If
				End If
			Catch myEx As Exception
				Meldung("Error in marking Files", True, False)
			End Try
		Catch myEx As Exception
			' For error number 5, the code checks whether ToolExe exists; ToolExe names the last
			' tool assigned, not always pcap2wav.exe. If it is missing, this is reported once and
			' the routine ends. Otherwise the generic message follows.
			If Err.Number = 5 Then
				If My.Computer.FileSystem.FileExists(ToolExe) Then
					'All is well
				Else
					Meldung("pcap2wav.exe not found!", True, True)
					Exit Sub
				End If
			End If
			Meldung("Error " + Err.Number.ToString + " in converting routine", True, True)
		End Try
	End Sub

	''' <summary>
	''' Reduces a recording path to an identifier and reports it with the full path appended as
	''' "&amp;path=". It does nothing when NoSynch is checked.
	''' </summary>
	Sub ReportingSync(ByVal RecFile As String)

		Try
			If Konfig.NoSynch.Checked Then Exit Sub
			Dim myi As Integer = 1
			Dim myS As String = RecFile
			' Drops leading characters up to and including the last "_", then cuts at the first
			' "." and the first "-". For example, "C:\x\rec_2_ab-3.wav" becomes "ab-3.wav", then
			' "ab-3", then "ab".
			Do
				myS = Mid(myS, 2, 199)
			Loop Until InStr(myS, "_") = 0
			myi = InStr(myS, ".")
			If myi > 0 Then myS = Mid(myS, 1, myi - 1)
			If InStr(myS, "-") > 0 Then myS = Mid(myS, 1, InStr(myS, "-") - 1)
			Dim I1 As Double = DateAndTime.Timer
			' Waits, still pumping messages, until RepRekur clears or 5 seconds pass, like the
			' other waits on RepRekur.
			Do
				Application.DoEvents()
				If Val(DateAndTime.Timer) - Val(I1) > 5 Then RepRekur = False
				' DateAndTime.Timer counts seconds since midnight, so a negative difference means
				' midnight passed; the start time is reset so the 5 second limit still applies.
				If Val(DateAndTime.Timer) - Val(I1) < 0 Then I1 = DateAndTime.Timer
			Loop Until RepRekur = False
			' Reached only after RepRekur is False, either cleared elsewhere or forced here after
			' the timeout.
			ReportingT(myS & "&path=" & RecFile)
		Catch myEx As Exception
			Meldung("Error in sincronize reporting", True, False)
		End Try
	End Sub

End Class
