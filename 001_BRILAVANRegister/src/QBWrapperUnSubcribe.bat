#!/bin/sh
:; exec mono "$(dirname "$0")/BRILAVAN.QBWrapper.exe" -unsubscribe
@echo off
rem Removes the add-on from QuickBooks: the wrapper deletes its menu, data and UI subscriptions.
rem The first two lines let this file run as a shell script too (the wrapper through Mono).
"%~dp0BRILAVAN.QBWrapper.exe" -unsubscribe
