g04cac Example Program Data
18 3 2 2 : n, nblock, nfac, inter
2 3 : levels of each factor
Observations
12.1 14.3 15.0 13.2 16.8 18.5
11.4 13.9 15.6 12.7 15.9 19.3
13.0 15.2 16.1 14.4 17.5 19.0
