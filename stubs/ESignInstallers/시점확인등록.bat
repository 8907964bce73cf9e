#!/bin/sh
# Stand-in for the installer 시점확인등록.bat of ESignAutoSetup (not in the tree; the real one replaces it):
# it only records that it ran, appending its name to installers.log in the working folder.
echo 시점확인등록.bat>>installers.log
