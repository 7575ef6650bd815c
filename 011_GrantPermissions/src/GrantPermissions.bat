@echo off
rem Grants the local Users group modify rights on the folder the program is installed in
rem (passed as the first argument), so the program can write its settings and logs there.
icacls "%~1" /grant *S-1-5-32-545:(OI)(CI)M /T /C /Q
