#!/bin/sh
:; exec mono "$(dirname "$0")/BRILAVAN.QBWrapper.exe" -subscribe
@echo off
rem Registers the add-on with QuickBooks: the wrapper subscribes its menu, data and UI events.
rem The first two lines let this file run as a shell script too (the wrapper through Mono).
"%~dp0BRILAVAN.QBWrapper.exe" -subscribe
