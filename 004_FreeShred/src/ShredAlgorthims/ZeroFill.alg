Zero Fill (1 pass)
+AAEAAQABAAA-