/*
 * Drives the record, pause and stop cycle through MCI string commands, then combines each new take
 * with the existing recording according to the current mode. StartRecMCI opens an MCI waveaudio
 * device under the alias recsound, starts it and picks a fresh temp path for the take. StopRecMCI
 * saves that take and appends, inserts or overwrites it into CurrentRecFile, which then points at
 * the merged file. PauseRec stops recording and loads the result into the media player, while
 * StopRec copies it to a temp wav and either hands it out through FileReadyEvent or writes it over
 * FileToEdit before Reset. Fields such as CurrentRecFile, mciRecSoundFilePath, RecFileReady and
 * PauseTime carry state between the methods, so StartRecMCI must run before StopRecMCI.
 */
using Elledex.Core;
using Microsoft.VisualBasic;
using System;
using System.IO;

namespace Elledex.Forms
{
    public partial class ElledexRecorder
    {
        private void PauseRec()
        {
            try
            {
                // StopRecMCI runs before the null check, so the take is stopped and saved even
                // when there is no player instance.
                if (StopRecMCI() == false || WmpInstanz == null)
                {
                    ControlExtension.ShowMsgBox($"Dateien konnten nicht zusammengeführt werden{"\r\n"}{"\r\n"}Bitte beenden Sie den ElledexRecorder und starten Sie Ihn erneut. Bisherige Aufnahmen werden gespeichert.");
                }
                else
                {
                    // Turning autoStart off before setting the URL loads the merged recording
                    // without playing it.
                    WmpInstanz.settings.autoStart = false;
                    WmpInstanz.URL = CurrentRecFile;
                    if (!JumpToStartAfterRecord)
                    {
                        // Unless the recorder is set to jump to the start, the player position
                        // moves to the end, so the next take continues from there.
                        RunTaskFromHotkey(Devices.HotkeyButton.JumpToEnd);
                    }
                }
                // This runs on both branches, so the button reaches the continue state even after
                // a failed merge.
                NewRecButtonStateEvent?.Invoke(RecState.Fortsetzen);

            }
            catch (Exception)
            {
                throw;
            }
        }

        private void StopRec()
        {
            try
            {
                // The button shows the saving state before any file work, and the early return
                // below leaves it there without calling Reset.
                NewRecButtonStateEvent?.Invoke(RecState.Speichere);

                // RecFileReady is set by StopRecMCI, so when no take was stopped nothing is copied
                // and only Reset runs.
                if (RecFileReady == true)
                {
                    string tmpFile = System.IO.Path.Combine(TmpDir, "Aufnahme.wav");
                    try
                    {
                        System.IO.File.Copy(CurrentRecFile, tmpFile, true);
                    }
                    catch (Exception)
                    {
                        // If the copy to the first fixed name throws, a second name is tried, and
                        // an exception from that copy is rethrown by the outer catch.
                        tmpFile = System.IO.Path.Combine(TmpDir, "Aufnahme1.wav");
                        System.IO.File.Copy(CurrentRecFile, tmpFile, true);
                    }

                    // With no file to edit, the copy is handed out through the event; otherwise
                    // FileToEdit is overwritten and the event receives null.
                    if (string.IsNullOrWhiteSpace(FileToEdit))
                    {
                        FileReadyEvent?.Invoke(tmpFile);
                    }

                    else if (System.DateTime.Compare(new FileInfo(CurrentRecFile).LastWriteTime, new FileInfo(FileToEdit).LastWriteTime) == 0)
                    {
                        return;//  Hotkey-Taste getroffen oder auf 2. Mausklick reagiert, der nicht von einer neuen Aufnahme gefolgt wurde
                    }

                    else
                    {
                        // versuchen die zu bearbeitende Datei direkt zu ersetzen.
                        System.IO.File.Copy(tmpFile, FileToEdit, true);
                        FileReadyEvent?.Invoke(null);
                    }
                }
                Reset();
            }
            catch (Exception)
            {
                throw;
            }
        }

        private void StartRecMCI()
        {
            try
            {
                // This stays false until StopRecMCI saves the take, and StopRec checks it.
                RecFileReady = false;
                mciRecSoundFilePath = GetNewTempFileName();
                // The alias recsound ties this open to the record, save and close commands, and no
                // MCI return code is checked.
                mciSendStringInt("open new Type waveaudio Alias recsound", "", 0, 0);
                mciSendStringInt("record recsound", "", 0, 0);
            }
            catch (Exception)
            {
                throw;
            }
        }

        private bool StopRecMCI()
        {
            try
            {
                // Timers stop and the flags are set before saving, so RecFileReady is true even if
                // the merge below fails.
                RecTimer.Stop();
                recStopWatch.Stop();
                RecFileReady = true;
                ChangesMade = true;
                mciSendStringInt("save recsound " + mciRecSoundFilePath, string.Empty, 0, 0);
                mciSendString("close recsound ", string.Empty, 0, 0);
                var cmp = new Microsoft.VisualBasic.Devices.Computer();
                cmp.Audio.Stop();

                // An existing non-empty recording is combined with the new take; otherwise the
                // take becomes the current recording as it is.
                if (System.IO.File.Exists(CurrentRecFile) && new FileInfo(CurrentRecFile).Length > 0)
                {
                    bool mergeError = false;
                    object mergedFile = null;
                    try
                    {
                        // Append mode joins the new take after the whole current recording.
                        if (CurrentRecMode == RecMode.Anhängen)
                        {
                            mergedFile = MergeTwoWavFiles(CurrentRecFile, mciRecSoundFilePath);
                        }
                        else
                        {
                            // A zero PauseTime means no pause point was set, so the playback
                            // position is taken as the pause point and the new take becomes the
                            // whole result, or in insert mode goes before the whole recording.
                            if (PauseTime.TotalSeconds == 0)
                            {
                                // The position is rounded to whole seconds, so 12.6 s gives a
                                // PauseTime of 13 s.
                                PauseTime = new TimeSpan(0, 0, (int)Math.Round(WmpInstanz.Ctlcontrols.currentPosition));
                                mergedFile = CurrentRecMode == RecMode.Einfügen ? MergeTwoWavFiles(mciRecSoundFilePath, CurrentRecFile) : mciRecSoundFilePath;  // am Ende
                            }
                            else // Überschreiben -> mit Cut verbinden
                            {
                                var wp = new WaveProcessor();
                                // erst einmal bis zum Pausenzeitpunkt zwischenspeichern
                                string tmpFilePart1 = GetNewTempFileName();

                                // A false result from cut marks a merge error, but the merge still
                                // continues, and the error is reported after all steps.
                                mergeError = !wp.cut(CurrentRecFile, PauseTime.TotalSeconds, WmpInstanz.currentMedia.duration, tmpFilePart1);

                                mergedFile = MergeTwoWavFiles(tmpFilePart1, mciRecSoundFilePath);

                                if (CurrentRecMode == RecMode.Einfügen)
                                {
                                    // hinteren Cut holen
                                    string tmpFilePart2 = GetNewTempFileName();
                                    // Fetches the tail of the old recording for insert mode. A
                                    // failure of either cut is reported.
                                    mergeError |= !wp.cut(CurrentRecFile, WmpInstanz.currentMedia.duration - PauseTime.TotalSeconds, WmpInstanz.currentMedia.duration, tmpFilePart2, true);
                                    // The tail is appended to the head and new take that were
                                    // already merged, and ToString turns the object back into a
                                    // path.
                                    mergedFile = MergeTwoWavFiles(mergedFile.ToString(), tmpFilePart2);
                                }
                            }
                        }
                    }
                    catch (Exception)
                    {
                        // Any exception while merging leads to the error branch below instead of
                        // leaving the method.
                        mergeError = true;
                    }
                    // On failure, both the old recording and the new take go out through
                    // FileReadyEvent, and false makes PauseRec skip loading the player.
                    if (mergeError || mergedFile == null)
                    {
                        ControlExtension.ShowMsgBox($"Dateien konnten nicht zusammengeführt werden{"\r\n"}{"\r\n"}Bitte beenden Sie den ElledexRecorder und starten Sie Ihn erneut. Bisherige Aufnahmen werden gespeichert.");
                        FileReadyEvent?.Invoke(CurrentRecFile);
                        FileReadyEvent?.Invoke(mciRecSoundFilePath);
                        return false;
                    }
                    else
                    {
                        // The merged path becomes the base that the next take is combined with.
                        CurrentRecFile = mergedFile.ToString();
                    }
                }
                else
                {
                    CurrentRecFile = mciRecSoundFilePath;
                }
                return true;
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
