Security W file
