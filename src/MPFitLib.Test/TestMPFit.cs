/*
 * Runs one MPFit fit from the command line: Main takes a model name, an input data path, an output
 * path and a parameter file path, reads both files as lines and dispatches to one Test*Fit method
 * by name. Each Test* method parses space-, tab- or semicolon-separated x/y pairs, fills a uniform
 * error array from the parameter file, configures the solver with tight tolerances and calls
 * MPFit.Solve with a ForwardModels callback. Results go to the console through PrintResult and to
 * the output file through PrintResult_in_Datei; on an input read failure or an unknown model name
 * Main writes the error text to that output file instead.
 */
using System;
using System.IO;

namespace MPFitLib.Test
{
    /// <summary>
    /// Command-line driver for the Peda and capacitor fit models
    /// </summary>
    public class TestMPFit
    {
        /// <summary>
        /// Expects exactly four arguments in the order model name, input path, output path,
        /// parameter path; any other count only prints an error and writes no file.
        /// </summary>
        public static void Main(string[] args)
        {
            // VEL3 writes and reads these files with en-US numbers, whatever the system locale
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture;
            if (args.Length == 4)
            {

                Console.WriteLine("Start...... ");

                string function = null;
                string path = null;
                string path_ouput = null;
                string path_Para = null;
                function = args[0]; // Function Name
                path = args[1];     // input data
                path_ouput = args[2];// output data
                path_Para = args[3]; // parameter


                string[] file_inhalt = null;

                file_inhalt = null;
                string return_Werte = "";
                
                // A failure to read the input file is caught and turned into null, so it ends up
                // as an error message in the output file rather than an exception.
                try
                {
                    file_inhalt = File.ReadAllLines(path);
                }
                catch (Exception )
                {

                    file_inhalt = null ;
                }

                if (file_inhalt == null)
                {
                    return_Werte = "input Daten konnten nicht gelesen werden !";
                }
                else
                {
                    string[] ini_inhalt = null;
                    ini_inhalt = null;

                    // The parameter file is read outside the try, so a missing or unreadable one
                    // throws out of Main.
                    ini_inhalt = File.ReadAllLines(path_Para);

                    // The name must match one of these strings exactly, including case; any other
                    // value leaves the error text in return_Werte.
                    switch (function)
                              {
                                  case "FitPeda":
                                      TestPedaFit(file_inhalt, path_ouput, ini_inhalt);
                                      break;
                                  case "Fit_Kondensator":
                                      TestKondensatorFit(file_inhalt, path_ouput, ini_inhalt);
                                      break;
                                  case "Fit_Kondensator_offset":
                                      TestKondensatorFit_offset(file_inhalt, path_ouput, ini_inhalt);
                                      break;
                                  default:
                                      Console.WriteLine("No Fit");
                                      return_Werte = "keine Funktion angegeben";
                                      break;
                              }

                }

                // return_Werte stays empty when a fit method ran, and that method has already
                // written the output file; otherwise the message replaces the file's contents
                // because FileMode.Create truncates it.
                if (string.IsNullOrEmpty (return_Werte))
                {
                    Console.WriteLine("daten wurden geschrieben ");
                }
                else
                {
                    FileStream logFile = new FileStream(path_ouput, FileMode.Create, FileAccess.ReadWrite, FileShare.Read);

                    StreamWriter logWriter = new StreamWriter(logFile);

                    logWriter.WriteLine(return_Werte);
                    logWriter.Close();
                    logFile.Close();

                    logWriter.Dispose();
                    logFile.Dispose();

                }
            }
            else
            {
                Console.WriteLine("error ... ");
            }
        }
        
        /// <summary>
        /// Fits the four-parameter PedaFunc model to the parsed points and reports the fitted
        /// values and errors.
        /// </summary>
        static int TestPedaFit(string[] file_inhalt, string output_Data, string[] ini_inhalt)
        {

            string[] Werte = null;

            string tab_series = '\t'.ToString();

            string[] delimiters = new string[] { " ", tab_series ,";"};

            int counter = 0;
            // Every input line becomes one data point, so the file must have no blank or header
            // lines and each line needs at least two numeric tokens; tokens after the second are
            // ignored.
            int dateLength = file_inhalt.Length;

            double[] x = new double[dateLength] ;
            double[] y = new double[dateLength];

            // Daten aus dem Inhalt 
            counter = 0;
            for (; counter < dateLength; counter++)
            {
                // RemoveEmptyEntries collapses runs of delimiters, so the line "1.5  ;\t2.0"
                // yields just the tokens 1.5 and 2.0.
                Werte = file_inhalt[counter].Split(delimiters ,StringSplitOptions.RemoveEmptyEntries);
                x[counter] = Convert.ToDouble(Werte[0]);
                y[counter] = Convert.ToDouble(Werte[1]);

            }
            double[] ye = new double[dateLength];
            // Starting guess handed to Solve; PrintResult later reports the values of this same
            // array as P[i].
            double[] pars = { 0.0, 1.0, 1.0, 1.0 };

            // Reference values shown on the console as ACTUAL for comparison; they do not enter
            // the fit.
            double[] expectedPars = { 0.0, 4.7, 0.0, 0.5 };

            mp_par[] Peda_par = new mp_par[]{
                new mp_par(),
                new mp_par(),
                new mp_par(),
                new mp_par()
            };


            int status;

            // Parameter file line one is the iteration cap and line two the y error applied to
            // every point.
            int maxiter = Convert.ToInt32(ini_inhalt[0]);
            double yerr = Convert.ToDouble(ini_inhalt[1]);

            mp_config Peda_config = new mp_config();

            Peda_config.maxiter = maxiter;

            // These five solver settings are identical in all three fit methods.
            Peda_config.ftol = 1.0e-10;
            Peda_config.xtol = 1.0e-10;
            Peda_config.gtol = 1.0e-10;
            Peda_config.stepfactor = 100.0;
            Peda_config.covtol = 1.0e-10;

            mp_result Peda_result = new mp_result(4);

            counter = 0;
            // A single yerr weights every residual equally; chi-square scales with 1 / yerr
            // squared, e.g. yerr = 0.1 multiplies it by 100 compared with yerr = 1, and yerr = 0
            // makes the residuals non-finite.
            for (; counter < dateLength; counter++)
                ye[counter] = yerr;

            // Er and a3 are set to zero because PedaFunc does not read them.
            CustomUserVariable vars = new CustomUserVariable
            {
                X = x,
                Y = y,
                Ey = ye,
                Er = 0.0 ,
                a3 = 0.0
            };  
            // Passes dateLength as the number of residuals and 4 as the parameter count, matching
            // the lengths of pars and Peda_par.
            status = MPFit.Solve(ForwardModels.PedaFunc, dateLength, 4, pars, Peda_par, Peda_config, vars, ref Peda_result, null);


            int iteration = 5;
            Console.WriteLine("*** iter = " + iteration);

            Console.WriteLine("");
            Console.Write("*** TestPedaFit status = {0}\n", status);
            PrintResult(pars, expectedPars, Peda_result);
            PrintResult_in_Datei(pars, expectedPars, Peda_result, output_Data);       

            return 0;
        }
        
        /// <summary>
        /// Fits the two-parameter KondensatorFunc; the parameter file additionally needs Er on line
        /// three and a3 on line four, which stay fixed during the fit.
        /// </summary>
        static int TestKondensatorFit(string[] file_inhalt, string output_Data, string[] ini_inhalt)
        {
            
            string[] Werte = null;

            string tab_series = '\t'.ToString();

            string[] delimiters = new string[] { " ", tab_series, ";" };

            int counter = 0;
            int dateLength = file_inhalt.Length;

            double[] x = new double[dateLength];
            double[] y = new double[dateLength];

            // Daten aus dem Inhalt 
            counter = 0;
            for (; counter < dateLength; counter++)
            {
                Werte = file_inhalt[counter].Split(delimiters, StringSplitOptions.RemoveEmptyEntries);
                x[counter] = Convert.ToDouble(Werte[0]);
                y[counter] = Convert.ToDouble(Werte[1]);

            }
            Console.WriteLine("Daten gelesen  ...........");
            int maxiter = Convert.ToInt32(ini_inhalt[0]);
            double yerr = Convert.ToDouble(ini_inhalt[1]);

            double Er = Convert.ToDouble(ini_inhalt[2]);
            double a3 = Convert.ToDouble(ini_inhalt[3]);

            double[] ye = new double[dateLength];
            double[] pars = { 1.0, 1.0 };

            double[] expectedPars = { 0.0, 0.0 };

            mp_par[] Kon_par = new mp_par[]{
                new mp_par(),
                new mp_par()
            };
            int status;

            counter = 0;
            for (; counter < dateLength; counter++)
                ye[counter] = yerr;

            CustomUserVariable vars = new CustomUserVariable
            {
                X = x,
                Y = y,
                Ey = ye,
                Er = Er,
                a3 = a3
            };

            mp_result Result = new mp_result(2);


            mp_config Con_config = new mp_config();

            Con_config.maxiter = maxiter;

            Con_config.ftol = 1.0e-10;
            Con_config.xtol = 1.0e-10;
            Con_config.gtol = 1.0e-10;
            Con_config.stepfactor = 100.0;
            Con_config.covtol = 1.0e-10;
            Console.WriteLine("start  ...........");
            // The count 2 matches pars, Kon_par and the mp_result(2) built above.
            status = MPFit.Solve(ForwardModels.KondensatorFunc, dateLength, 2, pars, Kon_par, Con_config, vars, ref Result, null);
            Console.WriteLine("ende  ...........");
            int iteration = 5;
            Console.WriteLine("*** iter = " + iteration);

            Console.WriteLine("");
            Console.Write("*** TestKondensatorFit status = {0}\n", status);
            PrintResult(pars, expectedPars, Result);
            PrintResult_in_Datei(pars, expectedPars, Result, output_Data); 

            return 0;
        }


        /// <summary>
        /// Same flow as TestKondensatorFit but with KondensatorFunc_offset and a third fitted
        /// parameter, the x offset, starting at 1.0.
        /// </summary>
        static int TestKondensatorFit_offset(string[] file_inhalt, string output_Data, string[] ini_inhalt)
        {

            string[] Werte = null;

            string tab_series = '\t'.ToString();

            string[] delimiters = new string[] { " ", tab_series ,";"};

            int counter = 0;
            int dateLength = file_inhalt.Length;

            double[] x = new double[dateLength] ;
            double[] y = new double[dateLength];

            // Daten aus dem Inhalt 
            counter = 0;
            for (; counter < dateLength; counter++)
            {
                Werte = file_inhalt[counter].Split(delimiters,StringSplitOptions.RemoveEmptyEntries);
                x[counter] = Convert.ToDouble(Werte[0]);
                y[counter] = Convert.ToDouble(Werte[1]);

            }
            Console.WriteLine("Daten gelesen  offset...........");

            int maxiter = Convert.ToInt32(ini_inhalt[0]);
            double yerr = Convert.ToDouble(ini_inhalt[1]);

            double Er = Convert.ToDouble(ini_inhalt[2]);
            double a3 = Convert.ToDouble(ini_inhalt[3]);

            double[] ye = new double[dateLength];
            double[] pars = { 1.0, 1.0 ,1.0 };

            double[] expectedPars = { 0.0 , 0.0 ,0.0 };

            counter = 0;
            for (; counter < dateLength; counter++)
                ye[counter] = yerr;

            CustomUserVariable vars = new CustomUserVariable
            {
                X = x,
                Y = y,
                Ey = ye,
                Er = Er,
                a3 = a3
            };   

            mp_par[] Kon_par = new mp_par[]{
                new mp_par(),
                new mp_par(),
                new mp_par()
            };
            int status;
            mp_result Result = new mp_result(3);
            

            mp_config Kon_config = new mp_config();

            Kon_config.maxiter = maxiter;

            Kon_config.ftol = 1.0e-10;
            Kon_config.xtol = 1.0e-10;
            Kon_config.gtol = 1.0e-10;
            Kon_config.stepfactor = 100.0;
            Kon_config.covtol = 1.0e-10;
            Console.WriteLine("start  offset...........");
            // The count 3 here stays in step with pars, Kon_par and mp_result(3).
            status = MPFit.Solve(ForwardModels.KondensatorFunc_offset, dateLength, 3, pars, Kon_par, Kon_config, vars, ref Result, null);
            Console.WriteLine("ende  ...........");
            int iteration = 5;
            Console.WriteLine("*** iter = " + iteration);

            Console.WriteLine("");
            Console.Write("*** TestKondensatorFit status = {0}\n",  status);
            PrintResult(pars, expectedPars, Result);
            PrintResult_in_Datei(pars, expectedPars, Result, output_Data);  
            return 0;
        }

        /// <summary>
        /// Prints solver statistics and one line per parameter; it loops to result.npar, so x,
        /// result.xerror and xact (when given) need at least that many entries.
        /// </summary>
        static void PrintResult(double[] x, double[] xact, mp_result result)
        {
           
            if (x == null) return;
            Console.WriteLine("version : " + result.version);
            // Degrees of freedom are nfunc minus nfree, e.g. 50 points with 4 free parameters
            // gives 46.
            Console.Write("  CHI-SQUARE = {0}    ({1} DOF)\n", result.bestnorm, result.nfunc - result.nfree);
            Console.Write("        NPAR = {0}\n", result.npar);
            Console.Write("       NFREE = {0}\n", result.nfree);
            Console.Write("     NPEGGED = {0}\n", result.npegged);
            Console.Write("   Number of iterations     NITER = {0}\n", result.niter);
            Console.Write("        NFEV = {0}\n", result.nfev);
            Console.Write("\n");
            int i;
            // A null xact drops the ACTUAL column; the callers here always pass an array.
            if (xact != null)
            {
                for (i = 0; i < result.npar; i++)
                {
                    Console.Write("  P[{0}] = {1} +/- {2}     (ACTUAL {3})\n", i, x[i], result.xerror[i], xact[i]);
                }
            }
            else
            {
                for (i = 0; i < result.npar; i++)
                {
                    Console.Write("  P[{0}] = {1} +/- {2}\n", i, x[i], result.xerror[i]);
                }
            }
        }   


        /// <summary>
        /// Writes the same statistics and each coefficient with its +/- error to output_Data in a
        /// fixed block layout, replacing any earlier file content.
        /// </summary>
        static void PrintResult_in_Datei(double[] x, double[] xact, mp_result result ,string output_Data)
        {

            if (x == null) return;

            int i;
            // FileShare.Read lets other processes read the file while it is being written.
            FileStream logFile = new FileStream(output_Data, FileMode.Create, FileAccess.ReadWrite, FileShare.Read);

            StreamWriter logWriter = new StreamWriter(logFile);

            logWriter.WriteLine("############# Start Daten #############");
            logWriter.WriteLine("Fehler CHI-SQUARE = {0}  " , result.bestnorm);
            logWriter.WriteLine("Koeffizienten Anzahl = {0}" , result.npar);
            logWriter.WriteLine("Koeffizienten bekannt = {0}" , result.nfree);
            logWriter.WriteLine("Koeffizienten unbekannt = {0}" , result.npegged);
            logWriter.WriteLine("Iteration Anzahl = {0}" , result.niter);
            logWriter.WriteLine("Funktionsauswertungen Anzahl = {0}" , result.nfev);
            logWriter.WriteLine("############# Ende Daten #############" );
            logWriter.WriteLine("");
            logWriter.WriteLine("############# Start Koeffizienten #############");
            for (i = 0; i < result.npar; i++)
            {
                logWriter.WriteLine("Koeffizient[{0}] = {1}", i, x[i]);
                // Each coefficient produces two lines, value then error, so n parameters give 2n
                // lines inside the coefficient block.
                logWriter.WriteLine("Fehler[{0}] = +/- {1}", i, result.xerror[i]);

            }
            logWriter.WriteLine("############# Ende Koeffizienten #############"); 
            // Closing the writer first flushes its buffered text into the stream before the stream
            // itself is closed.
            logWriter.Close();
            logFile.Close();

            logWriter.Dispose();
            logFile.Dispose();

        }

    }
}
