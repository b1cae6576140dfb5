@echo off
net start "FileZilla Server"
