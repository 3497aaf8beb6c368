#!/usr/bin/env cmd
@echo off
rem Registers the project's COM servers (bend tables and sensor functions) as regasm /codebase does.
rem Run from 002_RegisterSample after the build.
regasm /codebase ..\003_ANSITable\src\bin\Debug\net48\ANSITable.dll
regasm /codebase ..\005_UserSensorProjectUserSensor\src\bin\Debug\net48\UserSensorProjectUserSensor.dll
regasm /codebase ..\008_DINDINTable\src\bin\Debug\net48\DINDINTable.dll
regasm /codebase ..\011_Table\src\bin\Debug\net48\Table.dll
