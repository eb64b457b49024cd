#!/bin/sh
# Sample GAB hook script (stand-in data) for hook 53200, the Entry hook of Automated Work Order Generation.
# GabRunner runs it with the hook's parameters in the environment (Script1NewName, Script2NewName,
# Script3NewName ...); each NAME=VALUE line printed here is returned to the program.
# It renames the first custom script button.
echo "entry hook $GAB_HOOK (sequence $GAB_SEQUENCE) for $GAB_PROGRAM" >&2
echo "Script1NewName=Check Parts"
