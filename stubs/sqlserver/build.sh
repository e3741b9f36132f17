#!/bin/bash
# Builds the SQL Server stand-in (a .NET console program) into out/sqlserver/.
set -e
cd "$(dirname "$0")"
dotnet build SqlServerStandIn.csproj -c Release -o ../../out/sqlserver -nologo -v q
