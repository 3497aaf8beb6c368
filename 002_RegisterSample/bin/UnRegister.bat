#!/usr/bin/env cmd
@echo off
rem Unregisters the project's COM servers (bend tables and sensor functions) as regasm /unregister does.
rem Run from 002_RegisterSample after the build.
regasm /unregister ..\003_ANSITable\src\bin\Debug\net48\ANSITable.dll
regasm /unregister ..\005_UserSensorProjectUserSensor\src\bin\Debug\net48\UserSensorProjectUserSensor.dll
regasm /unregister ..\008_DINDINTable\src\bin\Debug\net48\DINDINTable.dll
regasm /unregister ..\011_Table\src\bin\Debug\net48\Table.dll
