#!/bin/sh
# Sample GAB hook script (stand-in data) for hook 53250 (Script 1): writes one line to GAB_SCRIPT1.log beside it.
echo "$(date '+%Y-%m-%d %H:%M:%S') script 1 ran for hook $GAB_HOOK ($GAB_HOOK_DESCRIPTION)" >> "$(dirname "$0")/GAB_SCRIPT1.log"
echo "LastRun=$(date '+%Y-%m-%d %H:%M:%S')"
