Random Data (1 pass)
+AAEAAA-