@echo off
rem Compiles the setup project that CompanyTools unpacked beside this file.
rem CompanyTools puts the full command for Simulator_Setup.sln on the line that runs the build.
set PATH=%WINDIR%\Microsoft.NET\Framework\v4.0.30319;%PATH%
msbuild Simulator_Setup.sln
