@echo off
rem Waits until QSULite.exe has ended, puts the downloaded update in its place and starts it again.
:wait
tasklist /FI "IMAGENAME eq QSULite.exe" | find /I "QSULite.exe" >nul && (timeout /t 1 /nobreak >nul & goto wait)
move /Y QsuLite_update.tmp QSULite.exe >nul
start "" QSULite.exe
