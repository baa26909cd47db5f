#!/usr/bin/env bash
# Starts, when not running yet, the local services that stand in for what the program talks to
# on Windows. Sourced by start.sh and tests/run.sh.
