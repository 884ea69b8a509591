Pattern, Complement, Random (3 passes)
+AAMAAQAC-U+AKoAAgAA-